/*
 * Builds the design canvas of a print-template form. It loads paper sizes, templates and field
 * items from SQL Server into combo boxes and context menus, then sizes a white panel from a
 * "name>height*width" paper text and places field labels, lines, barcodes and pictures on it for
 * the user to pick, drag and restyle. The handlers share selection state through fields: linename
 * holds the picked control's "Top*Left", label_name_selected holds its numeric Name, and the font
 * handlers find their target by that position plus the text in txb_XMname. Millimetre and pixel
 * conversions share the static CurrentWidth, CurrentHeight, MagnificationRatio and DPI fields.
 * Each element keeps its layout data in Tag and the Accessible* properties.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Windows.Forms;
using System.Data.SqlClient;
using PickBoxTest;
using System.Resources;
namespace SydeDex
{
    public partial class FrmPrint : Form
    {
        ClassSQL Database = new ClassSQL();
        DataSet DS = new DataSet();
        /// <summary>
        /// Names at or above this value mark custom labels; txb_name_KeyPress checks the same
        /// 100000 as a literal and edits the shown text of those labels instead of their
        /// AccessibleName.
        /// </summary>
        int CustomLabelIdBase = 100000;
        /// <summary>
        /// Picture boxes picked in pbE_MouseClick while Open is set; the tooltip on panel reports
        /// this list's count.
        /// </summary>
        List<Control> More = new List<Control>();
        /// <summary>
        /// Field texts for which lab_Y_MouseDown shows chkIsNewLine; the first character of the
        /// label's AccessibleDefaultActionDescription stores that flag.
        /// </summary>
        string[] IsNewLineItem = new string[] { "设计要求", "备注", "医生习惯", "随单附件" };
        XMLRead xmlr = new XMLRead();
        PickBox pb = new PickBox();
        /// <summary>
        /// Set to false while lab_Y_MouseDown syncs the bold and underline boxes to a label's font,
        /// so their CheckedChanged handlers do not toggle the font back. It is set to true again
        /// afterwards.
        /// </summary>
        bool ckbchecked = true;
        int version = 3;
        int ERsize = 2;
        Button btn = new Button();
        MulCode mc = new MulCode();
        public FrmPrint()
        {
            // The DPI is needed before InitializeComponent: the size handlers of its labels
            // convert pixels to millimetres with it. The DPI string is "x_y".
            DPI_X_Y = ClassDPI.CDPI.DPI();
            // sArray[0] is the x DPI and sArray[1] the y DPI; for "96_96" both are 96 and XZ_W
            // becomes 25.4 * 96 = 2438.4. A string without '_' makes sArray[1] throw.
            string[] sArray = DPI_X_Y.Split('_');
            DPI_x = Convert.ToInt32(sArray[0]);
            DPI_y = Convert.ToInt32(sArray[1]);
            XZ_W = 25.4 * DPI_x;
            XZ_H = 25.4 * DPI_y;
            InitializeComponent();
        }
        /// <summary>
        /// Returns {height, width} taken from the part of txb_zz after '&gt;', split on '*'.
        /// "A4&gt;297*210" gives {297, 210}; empty text gives {0, 0}. Non-empty text must contain
        /// '&gt;' and then "h*w", or the indexing or conversion throws.
        /// </summary>
        float[] lAndw()
        {
            float[] wh = new float[2];
            if (txb_zz.Text.Trim() != null && txb_zz.Text.Trim() != "")
            {
                string[] x = txb_zz.Text.Trim().Split(Convert.ToChar(">"));
                string[] y = x[1].Split(Convert.ToChar("*"));
                wh[0] = Convert.ToSingle(y[0]);
                wh[1] = Convert.ToSingle(y[1]);
            }
            return wh;
        }
        /// <summary>
        /// Picking a paper size needs a template name; getMbid runs first, and then the canvas is
        /// rebuilt at the chosen size.
        /// </summary>
        private void cmd_zz_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                msp.Visible = true;
                if (txb_mbName.Text.Trim() != "")
                {
                    getMbid();
                    if (cmd_zz.SelectedIndex == -1)
                    {
                        return;
                    }
                    // The picked item is copied into txb_zz because lAndw and ChangePanel read the
                    // size from that text box, not from the combo.
                    txb_zz.Text = cmd_zz.SelectedItem.ToString();
                    float[] wh = lAndw();
                    CurrentHeight = wh[0];
                    CurrentWidth = wh[1];
                    pl_name = txb_zz.Text.Trim();
                    // isPanelChanged is true once ChangePanel has added the panel, so in that case
                    // the old panel is first removed from pl_sz; DelPanel also resets the flag.
                    if (!isPanelChanged)
                    {
                        pl_sz.Controls.Add(ChangePanel());
                    }
                    else
                    {
                        DelPanel(pl_sz.Controls, txb_zz.Text.Trim());
                        pl_sz.Controls.Add(ChangePanel());
                    }
                    // Centres msp horizontally over the panel width, or aligns it left when it is
                    // wider; with panel.Width 800 and msp.Width 600, Left becomes (800 - 600) / 2
                    // = 100.
                    if (msp.Size.Width > panel.Size.Width)
                    {
                        msp.Left = 0;
                    }
                    else
                    {
                        msp.Left = (panel.Width - msp.Width) / 2;
                    }
                    btnLeft.Left = 0;
                    // Puts btnRight 17 pixels in from the panel's right edge.
                    btnRight.Left = panel.Width - 17;
                }
                else
                {
                    cmb_mb.Focus();
                    MessageBox.Show("请选择模板或输入模板名！", "提示");
                    return;
                }

            }
            catch (SqlException ex)
            {
                MessageBox.Show(ex.Message + "  报错发生在 cmd_zz_SelectedIndexChanged 事件");
            }
        }
        //载入
        private void FrmPrint_Load(object sender, EventArgs e)
        {
            // Startup order: the view checks and updates run first, then combo defaults, the
            // connection string from regedit.xml, the paper and template combos, and last the
            // field menus.
            IsIDENTITY();
            string str = "select count(name) as co from sysobjects where name = 'v_dy'";
            // When the query's first value is not "1", the three p_print_view names go to
            // getsqlcom and any rows from IsUpdate go through DTtoTXT and UPdateTBxm; failures
            // there only show a message.
            if (Database.GetFirst(str) != "1")
            {
                Database.getsqlcom("p_print_view");
                Database.getsqlcom("p_print_view_mbxm");
                Database.getsqlcom("p_print_view_mbzz");
                try
                {

                    // IsUpdate is called twice here, once for the row count and once as the table
                    // given to DTtoTXT.
                    if (IsUpdate().Rows.Count > 0)
                    {
                        int L = DTtoTXT(IsUpdate());
                        UPdateTBxm(L);
                    }
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message);
                }
            }
            IsCreatePK();
            cmb_price.SelectedItem = "实价";
            cmb_timeLX.Enabled = false;
            cmb_timeLX.SelectedItem = "YYYY-MM-DD";
            xmlr.xmlWAndR(Application.StartupPath + "/regedit.xml");
            // Copies into ClassSQL the connection string that xmlWAndR loaded from regedit.xml.
            ClassSQL.M_str_sqlcon = XMLRead.SQLconn_str;
            cmb_bl.SelectedIndex = 0;
            Database.con_open();

            cmb_rowpitch.SelectedItem = "1.5";
            cboCode.SelectedItem = "Code 128";
            try
            {
                {
                    ClassSQL.getcon();
                    Database.cmbAdd(cmd_zz, "tb_paper", 2);
                    Database.cmbAdd(cmb_mb, "tb_mb", 1);
                    cboSize.SelectedItem = "2";
                    cboVersion.SelectedItem = "5";
                    //测量屏幕尺寸
                    Rectangle r;
                    r = Screen.GetWorkingArea(this);
                    ScreenW = r.Width;
                    ScreenH = r.Height;
                    //隐藏调速
                    string mywh = "TEST>10*10";
                    if (cmd_zz.Items.Contains(mywh))
                    {
                        lab_dr.Visible = false;
                    }
                    SqlDataReader myreader;
                    myreader = Database.gettable(ClassSQL.select_xm);
                    if (myreader.HasRows)
                    {
                        // Each non-empty item becomes a menu entry whose Tag is column 0 and whose
                        // Text is column 1; the Tag later becomes the placed label's Name. Rows
                        // with empty text are skipped.
                        while (myreader.Read())
                        {
                            if (Convert.ToString(myreader[1]) != "" && Convert.ToString(myreader[1]) != null)
                            {

                                ToolStripMenuItem clickmenu = new ToolStripMenuItem();
                                clickmenu.Tag = myreader[0].ToString();
                                clickmenu.Text = myreader[1].ToString();
                                // Items whose text contains "医", or is "业务员" or "付款类型", go under
                                // Hospitalitem, except "医院医生合作次数". Every other item goes under
                                // QRDitem.
                                if (myreader[1].ToString().IndexOf("医") > -1 || myreader[1].ToString() == "业务员" || myreader[1].ToString() == "付款类型")
                                {
                                    if (myreader[1].ToString() != "医院医生合作次数")
                                    {
                                        Hospitalitem.DropDown.Items.Add(clickmenu);
                                        continue;
                                    }

                                }
                                QRDitem.DropDown.Items.Add(clickmenu);
                            }
                        }
                        Hospitalitem.DropDownItemClicked += new ToolStripItemClickedEventHandler(CMS_right_ItemClicked);
                        QRDitem.DropDownItemClicked += new ToolStripItemClickedEventHandler(CMS_right_ItemClicked);
                    }
                    myreader.Dispose();
                    Database.con_close();
                    SqlDataReader red;
                    // Items with lxid 3, 4 and 2 fill REDOitem, WFDitem and companyitem in turn.
                    // All the submenus share CMS_right_ItemClicked, so clicking an item toggles
                    // its field on the canvas.
                    red = Database.gettable("select xmid,xmname from tb_xm where lxid='3'");
                    if (red.HasRows)
                    {
                        while (red.Read())
                        {
                            ToolStripMenuItem clickmenu1 = new ToolStripMenuItem();
                            clickmenu1.Tag = red[0].ToString();
                            clickmenu1.Text = red[1].ToString();
                            REDOitem.DropDown.Items.Add(clickmenu1);
                        }
                        REDOitem.DropDownItemClicked += new ToolStripItemClickedEventHandler(CMS_right_ItemClicked);
                    }
                    red.Close();
                    red.Dispose();
                    Database.con_close();
                    SqlDataReader gre;
                    gre = Database.gettable("select xmid,xmname from tb_xm where lxid='4'");
                    if (gre.HasRows)
                    {
                        while (gre.Read())
                        {
                            ToolStripMenuItem clickmenu2 = new ToolStripMenuItem();
                            clickmenu2.Tag = gre[0].ToString();
                            clickmenu2.Text = gre[1].ToString();
                            WFDitem.DropDown.Items.Add(clickmenu2);
                        }
                        WFDitem.DropDownItemClicked += new ToolStripItemClickedEventHandler(CMS_right_ItemClicked);
                    }
                    clos(gre);
                    SqlDataReader yre;
                    yre = Database.gettable("select xmid,xmname from tb_xm where lxid='2'");
                    if (yre.HasRows)
                    {
                        while (yre.Read())
                        {
                            ToolStripMenuItem clickmenu3 = new ToolStripMenuItem();
                            clickmenu3.Tag = yre[0].ToString();
                            clickmenu3.Text = yre[1].ToString();
                            companyitem.DropDown.Items.Add(clickmenu3);
                        }
                        companyitem.DropDownItemClicked += new ToolStripItemClickedEventHandler(CMS_right_ItemClicked);
                    }
                    clos(yre);
                    txb_mbName.Focus();
                    cmbProductSet.SelectedIndex = 0;
                }
            }
            catch (SqlException myexc)
            {
                MessageBox.Show(myexc.Message);
                Application.Exit();
            }
            finally
            {
                Database.con_close();
            }
        }
        /// <summary>
        /// Toggles a field. If no matching label is on the canvas and the item has a Tag, it adds a
        /// type-1 label named by the Tag and marks the item with imglist image 0. Otherwise it
        /// clears the mark and removes the label, so an item with an empty Tag can never be added.
        /// </summary>
        private void CMS_right_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            if (Addpaneled(panel.Controls, e.ClickedItem.Text.ToString()) && Convert.ToString(e.ClickedItem.Tag) != "")
            {
                panel.Controls.Add(Addpanel(e.ClickedItem.Text.ToString(), 1, e.ClickedItem.Tag.ToString()));
                e.ClickedItem.Image = imglist.Images[0];
                txb_XMname.Text = e.ClickedItem.Text;
            }
            else
            {
                e.ClickedItem.Image = null;
                DelPanel(panel.Controls, e.ClickedItem.Text);
            }

        }
        /// <summary>
        /// Returns false when a non-yellow Label with exactly this text is already in the
        /// collection. Yellow labels and controls of other types are ignored; the exact type-name
        /// test also skips Label subclasses.
        /// </summary>
        bool Addpaneled(Control.ControlCollection Panel, string StrLabOrPic)
        {
            foreach (Control k in Panel)
            {
                if (k.GetType().Name == "Label" && k.BackColor != Color.Yellow)
                {
                    if (k.Text.ToString() == StrLabOrPic)
                    {
                        return false;
                    }
                }
            }
            return true;
        }
        /// <summary>
        /// Removes every control whose type name is exactly "Panel", whatever the tag, and clears
        /// isPanelChanged. It also removes non-yellow labels whose text equals tag.
        /// </summary>
        private void DelPanel(Control.ControlCollection Panel, string tag)
        {
            foreach (Control w in Panel)
            {
                if (w.GetType().Name == "Panel")
                {
                    Panel.Remove(w);
                    isPanelChanged = false;
                }
                else
                {
                    if (w.GetType().Name == "Label" && w.BackColor != Color.Yellow)
                    {
                        if (w.Text == tag)
                        {
                            Panel.Remove(w);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// sty picks the element kind: 1 field label, 2 line, 3 picture, 4 barcode; any other value
        /// returns null. Tag starts as "0*0" and the move handlers replace it with the position in
        /// millimetres.
        /// </summary>
        private Control Addpanel(string StrLabOrPic, int sty, string tag)//新建标签、线条、图片、条码
        {
            switch (sty)
            {
                case 1:
                    {
                        Label lab; lab = new Label();
                        // A field label's Name holds the item ID, which lab_Y_MouseDown parses
                        // with Convert.ToInt32, so it must be numeric for labels that reach that
                        // handler.
                        lab.Name = tag;//标签的ID
                        lab.Text = StrLabOrPic; //显示标签名
                        // These multi-line or free-text fields get a fixed border and keep the
                        // size the user gives them; every other field label sizes itself to its
                        // text.
                        if (StrLabOrPic == "备注" || StrLabOrPic == "随单附件" || StrLabOrPic == "外返备注" || StrLabOrPic == "内返原因" || StrLabOrPic == "医生习惯" || StrLabOrPic == "医院名称" || StrLabOrPic == "医院备注" || StrLabOrPic == "上次制作人" || StrLabOrPic == "设计要求" || StrLabOrPic == "发货地址" || StrLabOrPic == "设计图1" || StrLabOrPic == "设计图2" || StrLabOrPic == "外返原因" || StrLabOrPic == "牙色" || StrLabOrPic=="产品名称" || StrLabOrPic == "医院客户产品别名")
                        {
                            lab.BorderStyle = BorderStyle.FixedSingle;
                            lab.AutoSize = false;
                        }
                        else
                        {
                            lab.BorderStyle = BorderStyle.None;
                            lab.AutoSize = true;
                        }
                        lab.Cursor = Cursors.Hand;
                        lab.CreateControl();
                        lab.Font = new Font("宋体", 9, FontStyle.Regular);
                        lab.MouseClick += new MouseEventHandler(lab_Y_MouseClick);//鼠标单击
                        lab.MouseDown += new MouseEventHandler(lab_Y_MouseDown);//鼠标按下
                        lab.AccessibleDescription = "20*20";
                        lab.MouseMove += new MouseEventHandler(lab_Y_MouseMove);//移动
                        lab.SizeChanged += new EventHandler(lab_Y_SizeChanged);
                        // Reading Handle forces the window handle to exist; the handle number is
                        // shown in txb_othername until the next mouse-down replaces it.
                        txb_othername.Text = lab.Handle.ToString();//查得对象的句柄
                        lab.AccessibleName = "元素";
                        lab.Tag = "0*0";
                        // The first character is the new-line flag ('1' or '0') and the time
                        // format starts at index 2, where lab_Y_MouseDown reads it with
                        // Substring(2). "00YYYY-MM-DD" means no new line and a YYYY-MM-DD format.
                        lab.AccessibleDefaultActionDescription = "00YYYY-MM-DD";
                        // Only the page-number label gets bold text and the delete menu, and it is
                        // also added to panel here, not only by the caller.
                        if (StrLabOrPic == "页码")
                        {
                            lab.Font = new Font("宋体", 9, FontStyle.Bold);//标签字体
                            lab.ContextMenuStrip = CMS_DEL;
                            lab.AccessibleName = "页码";
                            panel.Controls.Add(lab);
                        }
                        return lab;
                    }
                case 2:
                    {
                        Label lab; lab = new Label();
                        lab.BackColor = Color.Black;
                        // A line stores "20*20" in Name and the caller's tag in
                        // AccessibleDescription, the reverse of field labels. It uses the peL
                        // handlers, so its Name is never parsed as an ID.
                        lab.Name = "20*20";
                        lab.Text = "line";
                        lab.Tag = "0*0";
                        lab.AccessibleDescription = tag;
                        lab.BorderStyle = BorderStyle.None;
                        lab.MouseClick += new MouseEventHandler(lab_Y_MouseClick);//鼠标单击
                        lab.MouseDown += new MouseEventHandler(peL_MouseDown);
                        lab.MouseMove += new MouseEventHandler(peL_MouseMove);
                        lab.SizeChanged += new EventHandler(peL_SizeChanged);
                        lab.ContextMenuStrip = CMS_DEL;
                        // A new line starts 100 by 5 pixels, black with no text border.
                        lab.Size = new Size(100, 5);
                        lab.AccessibleName = "线条";
                        lab.AccessibleDefaultActionDescription = "00YYYY-MM-DD";
                        return lab;
                    }
                case 3:
                    {
                        PictureBox lab; lab = new PictureBox();
                        lab.BackColor = Color.Transparent;
                        lab.Tag = "0*0";
                        lab.AccessibleDescription = "20*20";
                        lab.AccessibleName = tag;
                        lab.Name = "";
                        lab.BorderStyle = BorderStyle.FixedSingle;
                        lab.MouseClick += new MouseEventHandler(pbE_MouseClick);//鼠标单击
                        lab.MouseDown += new MouseEventHandler(pbE_MouseDown);//鼠标按下
                        lab.MouseMove += new MouseEventHandler(pbE_MouseMove);//移动
                        lab.SizeChanged += new EventHandler(pbE_SizeChange);
                        lab.ContextMenuStrip = CMS_DEL;
                        return lab;
                    }
                case 4:
                    {
                        Label lab; lab = new Label();
                        lab.Name = "10*30";
                        lab.Tag = "0*0";
                        // A barcode is a label drawn in the "Code 128" font with this fixed sample
                        // text; it shares the line handlers, which turn the font controls off.
                        lab.Text = "llIIlllllIIllIIIIllllIIIIIIllllllllIIlllllIIllIIIIllllIIIIIIllllll";
                        lab.Font = new System.Drawing.Font("Code 128", 12F, System.Drawing.FontStyle.Bold);
                        lab.BorderStyle = BorderStyle.FixedSingle;
                        lab.MouseClick += new MouseEventHandler(lab_Y_MouseClick);//鼠标单击
                        lab.MouseDown += new MouseEventHandler(peL_MouseDown);
                        lab.MouseMove += new MouseEventHandler(peL_MouseMove);
                        lab.SizeChanged += new EventHandler(peL_SizeChanged);
                        lab.ContextMenuStrip = CMS_DEL;
                        lab.AccessibleName = "Code 128";
                        lab.AccessibleDefaultActionDescription = "00YYYY-MM-DD";
                        return lab;
                    }
            }
            return null;
        }
        #region 文本框事件
        /// <summary>
        /// Selecting a field label loads its state into the editor controls: text boxes, time
        /// format, new-line box, bold and underline boxes, and font family and size. It then
        /// records which label is selected.
        /// </summary>
        private void lab_Y_MouseDown(object sender, MouseEventArgs e)//按下
        {
            Label lab = (Label)sender;
            cmb_zt.Enabled = true;
            cmb_ztsize.Enabled = true;
            ckb_jc.Enabled = true;
            ckb_xhx.Enabled = true;
            cmb_timeLX.Enabled = false;
            txt_WT.Focus();
            if (e.Button == MouseButtons.Left)
            {
                txb_othername.Text = lab.Text;
                txb_XMname.Text = lab.Text;
                // Only labels whose text contains "时间" or "日期" enable the time-format combo, which
                // is preset from the stored format after the two flag characters.
                if (lab.Text.IndexOf("时间") > -1 || lab.Text.IndexOf("日期") > -1)
                {
                    cmb_timeLX.Enabled = true;
                    if (lab.AccessibleDefaultActionDescription == null)
                    {
                        cmb_timeLX.SelectedItem = "YYYY-MM-DD";
                    }
                    else
                    {
                        cmb_timeLX.SelectedItem = lab.AccessibleDefaultActionDescription.Substring(2);

                    }

                }
                else { cmb_timeLX.SelectedItem = "YYYY-MM-DD"; }
                if (Array.IndexOf(IsNewLineItem, lab.Text) > -1)
                {
                    chkIsNewLine.Visible = true;
                    if (lab.AccessibleDefaultActionDescription.Substring(0, 1) == "1")
                    {
                        chkIsNewLine.Checked = true;
                    }
                    else
                    {
                        chkIsNewLine.Checked = false;
                    }
                }
                else
                {
                    chkIsNewLine.Visible = false;
                }
                // The "Top*Left" string identifies the selected control by position; the font,
                // bold, underline and new-line handlers match on it together with txb_XMname.
                linename = lab.Top.ToString() + "*" + lab.Left.ToString();
                if (lab.Name != "" && lab.Name != null)
                {
                    label_name_selected = Convert.ToInt32(lab.Name);
                }
                FontStyle yangshi = lab.Font.Style;
                // Only plain, bold, underline and bold+underline are mapped; any other style, such
                // as italic, leaves both boxes as they were.
                switch (yangshi)
                {
                    case FontStyle.Bold:
                        ckbchecked = false;
                        ckb_jc.Checked = true;
                        ckb_xhx.Checked = false;
                        break;
                    case FontStyle.Underline:
                        ckbchecked = false;
                        ckb_xhx.Checked = true;
                        ckb_jc.Checked = false;
                        break;
                    case FontStyle.Bold | FontStyle.Underline:
                        ckbchecked = false;
                        ckb_xhx.Checked = true;
                        ckb_jc.Checked = true;
                        break;
                    case FontStyle.Regular:
                        ckbchecked = false;
                        ckb_jc.Checked = false;
                        ckb_xhx.Checked = false;
                        break;
                    default:
                        break;
                }
                cmb_zt.SelectedItem = lab.Font.FontFamily.Name;
                // Font size is rounded to a whole number to match the combo items; a 10.5 pt font
                // selects "10", as Convert.ToInt32 rounds half to even.
                cmb_ztsize.SelectedItem = Convert.ToInt32(lab.Font.Size).ToString();//字体大小
                ckbchecked = true;
                // Labels whose AccessibleName is "自定义" show their text for renaming; other labels
                // show the AccessibleName, such as "元素" or "页码".
                if (lab.AccessibleName != "自定义")
                {
                    txb_othername.Text = lab.AccessibleName;
                }
                else
                {
                    txb_othername.Text = lab.Text;
                }

            }
            pb.WireControl(lab);
        }
        #endregion
        #region 纸张名称文本框事件
        /// <summary>
        /// Enter (key code 13) saves a custom paper typed as "name&gt;height*width" in mm. Both
        /// parts must parse, with height from 0 to 1000 and width from 0 to 800, inclusive.
        /// </summary>
        private void txb_zz_KeyPress(object sender, KeyPressEventArgs e)
        {
            try
            {
                if (Convert.ToInt32(e.KeyChar) == 13 && txb_zz.Text.Trim() != "" && txb_mbName.Text != "")
                {
                    string[] myzz = txb_zz.Text.Trim().Split(Convert.ToChar(">"));
                    if (myzz.Length == 2)//判断格式
                    {
                        // pl_name gets only the size part here, "297*210" for "A4>297*210", while
                        // cmd_zz_SelectedIndexChanged stores the whole text.
                        pl_name = myzz[1];
                        string[] myw = myzz[1].Split(Convert.ToChar("*"));
                        if (myw.Length == 2)
                        {
                            // Text with exactly one '>' but not exactly one '*' matches neither
                            // branch, so nothing happens and no message is shown.
                            if (float.TryParse(myw[0], out ParsedHeight) && float.TryParse(myw[1], out ParsedWidth))
                            {
                                if (ParsedHeight >= 0 && ParsedHeight <= 1000 && ParsedWidth >= 0 && ParsedWidth <= 800)
                                {

                                    getMbid();
                                    DialogResult mydr = MessageBox.Show("确定设置纸张大小?\n" + txb_zz.Text.Trim(), "纸张设置", MessageBoxButtons.OKCancel);
                                    if (mydr == DialogResult.OK)
                                    {
                                        SqlDataReader red = Database.gettable("select * from tb_paper where zzname='" + txb_zz.Text.Trim().Replace("'", "''") + "'");
                                        // A new name is added to the combo and inserted into
                                        // tb_paper with width and height swapped into
                                        // zsizew/zsizeh order. In both branches the canvas is
                                        // rebuilt at the new size.
                                        if (red.Read() == false)
                                        {
                                            cmd_zz.Items.Add(txb_zz.Text.Trim());
                                            Database.getsqlcom("insert into tb_paper (zzname,zsizew,zsizeh) values ('" + txb_zz.Text.Trim().Replace("'", "''") + "','" + ParsedWidth + "','" + ParsedHeight + "')");
                                            if (!isPanelChanged)
                                            {
                                                pl_sz.Controls.Add(ChangePanel());
                                            }
                                            else
                                            {
                                                DelPanel(pl_sz.Controls, txb_zz.Text.Trim());
                                                pl_sz.Controls.Add(ChangePanel());
                                            }
                                        }
                                        else
                                        {
                                            if (!isPanelChanged)
                                            {
                                                pl_sz.Controls.Add(ChangePanel());
                                            }
                                            else
                                            {
                                                DelPanel(pl_sz.Controls, txb_zz.Text.Trim());
                                                pl_sz.Controls.Add(ChangePanel());
                                            }
                                        }
                                    }
                                    // msp is shown and centred even when the user cancels the
                                    // dialog.
                                    msp.Visible = true;
                                    if (msp.Size.Width > panel.Size.Width)
                                    {
                                        msp.Left = 0;
                                    }
                                    else
                                    {
                                        msp.Left = (panel.Width - msp.Width) / 2;
                                    }
                                }
                                else
                                {
                                    MessageBox.Show("请输入有效数字，高度小于1000mm宽度小于800mm");
                                }

                            }
                            else
                            {
                                MessageBox.Show("请输入（名称>高度mm*宽度mm）！");
                            }
                        }
                    }
                    else
                    {
                        cmb_mb.Focus();
                        MessageBox.Show("请按照制定格式自定义纸张", "提示");
                        return;
                    }
                }

            }
            catch (SqlException myexc)
            {
                MessageBox.Show(myexc.Message);
            }

        }
        #endregion
        #region 自定义纸张Panel
        private void txb_zz_TextChanged(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// Reuses the single panel field: it reloads the size from txb_zz, converts it to pixels
        /// with WidthAndHeight(1), and tags the panel with the paper text. The same instance is
        /// returned every time, and isPanelChanged is set so the next size change removes it first.
        /// </summary>
        private Panel ChangePanel()
        {
            float[] wh = lAndw();
            CurrentHeight = wh[0];
            CurrentWidth = wh[1];
            panel.BackColor = Color.White;
            double[] v = WidthAndHeight(1);
            panel.Top = 28;
            panel.BorderStyle = BorderStyle.Fixed3D;
            panel.Size = new Size((int)v[0], (int)v[1]);
            panel.Tag = txb_zz.Text.Trim();
            panel.CreateControl();
            panel.ContextMenuStrip = CMS_right;
            panel.Name = pl_name;
            isPanelChanged = true;
            return panel;
        }
        #endregion
        private void btn_YL_Click(object sender, EventArgs e)
        {

        }
        /*--------------------------------------------
        *注明：毫米换算为界面像素
        *参数名：w（几何量）或h
        *公式：w*MagnificationRatio*DPI_x/25.4 ；h*MagnificationRatio*DPI_y/25.4 
        --------------------------------------------*/
        public static double InterFaceWUnit(int w)
        {
            // With MagnificationRatio 1 and DPI_x 96, w = 10 mm gives 10 * 96 / 25.4 ≈ 37.8
            // pixels.
            return w * MagnificationRatio * DPI_x / 25.4;
        }
        public static double InterFaceHUnit(int h)
        {
            return h * MagnificationRatio * DPI_y / 25.4;
        }
        #region 转换宽高（毫米与像素互换）
        /// <summary>
        /// Converts the shared CurrentWidth and CurrentHeight. Mode 1 turns millimetres into scaled
        /// pixels, mode 2 turns scaled pixels back into millimetres, and mode 3 turns pixels into
        /// millimetres multiplied by the ratio. Any other mode returns {0, 0}.
        /// </summary>
        public static double[] WidthAndHeight(int i)
        {
            double[] myReturn = new double[2];
            if (i == 1)
            {
                // With MagnificationRatio 1 and DPI 96, a 210 by 297 mm paper becomes about 793.7
                // by 1122.5 pixels, which ChangePanel truncates to 793 by 1122.
                myReturn[0] = CurrentWidth * MagnificationRatio * DPI_x / 25.4;
                myReturn[1] = CurrentHeight * MagnificationRatio * DPI_y / 25.4;
                return myReturn;
            }
            else if (i == 2)
            {
                // Mode 2 with ratio 1 and DPI 96 turns 378 pixels into 378 * 25.4 / 96 ≈ 100.0 mm.
                myReturn[0] = CurrentWidth / MagnificationRatio * (25.4 / DPI_x);
                myReturn[1] = CurrentHeight / MagnificationRatio * (25.4 / DPI_y);
                return myReturn;
            }
            else if (i == 3)
            {
                myReturn[0] = CurrentWidth / DPI_x * 25.4 * MagnificationRatio;
                myReturn[1] = CurrentHeight / DPI_y * 25.4 * MagnificationRatio;
                return myReturn;
            }
            return myReturn;
        }
        #endregion
        #region 自定义文字框内容
        /// <summary>
        /// Enter renames the selected label, found by matching its Name to label_name_selected; the
        /// loop stops at the first match.
        /// </summary>
        private void txb_name_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (txb_XMname.Text != "" && txb_othername.Text != "")
            {
                if (Convert.ToInt32(e.KeyChar) == 13)
                {
                    foreach (Control mycontrol in panel.Controls)
                    {
                        // IDs from 100000 up are custom labels whose shown text is edited. For
                        // other selected labels the new name goes to AccessibleName, and the
                        // field text stays as it is.
                        if (label_name_selected >= 100000 && mycontrol.Name == label_name_selected.ToString())
                        {

                            mycontrol.Text = txb_othername.Text.Trim();
                            break;
                        }
                        else if (mycontrol.Name == label_name_selected.ToString())
                        {
                            mycontrol.AccessibleName = txb_othername.Text.Trim();
                            break;
                        }

                    }

                }

            }
        }
        #endregion
        #region 文字框字体
        private void cmb_zt_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Both the family and size handlers need a font in cmb_zt and a selected label. Every
            // control at the recorded position with the matching text is changed, with no break
            // after the first.
            if (cmb_zt.SelectedItem != null)
            {
                if (txb_XMname.Text != "" && label_name_selected != 0)
                {
                    foreach (Control V in panel.Controls)
                    {
                        string l = V.Top.ToString() + "*" + V.Left.ToString();
                        if (linename == l && V.Text == txb_XMname.Text)
                        {
                            ChangeF(V, 1);
                        }
                    }
                }
            }

        }
        private void cmb_ztsize_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (cmb_zt.SelectedItem != null)
            {
                if (txb_XMname.Text != "" && label_name_selected != 0)
                {
                    foreach (Control V in panel.Controls)
                    {
                        string l = V.Top.ToString() + "*" + V.Left.ToString();
                        if (linename == l && V.Text == txb_XMname.Text)
                        {
                            ChangeF(V, 2);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Mode 1 sets the family and mode 2 the whole-point size. Modes 3 and 4 flip bold or
        /// underline with XOR, so Bold|Underline ^ Bold leaves Underline; they toggle rather than
        /// follow the checkbox.
        /// </summary>
        private void ChangeF(Control C, int i)
        {
            Font lfont = C.Font;
            switch (i)
            {
                case 1:
                    {
                        C.Font = new System.Drawing.Font(cmb_zt.SelectedItem.ToString(), lfont.Size, lfont.Style);
                        break;
                    }
                case 2:
                    {
                        C.Font = new System.Drawing.Font(lfont.FontFamily, Convert.ToInt32(cmb_ztsize.SelectedItem.ToString()), lfont.Style);
                        break;
                    }
                case 3:
                    {
                        FontStyle ourFS = lfont.Style ^ FontStyle.Bold;
                        C.Font = new System.Drawing.Font(lfont.FontFamily, lfont.Size, ourFS);
                        break;
                    }
                case 4:
                    {
                        FontStyle ourFS = lfont.Style ^ FontStyle.Underline;
                        C.Font = new System.Drawing.Font(lfont.FontFamily, lfont.Size, ourFS);
                        break;
                    }
                default:
                    break;
            }
        }
        #endregion
        #region 抽取表判空
        /// <summary>
        /// Returns true when the query returns no rows; the reader is closed through clos either
        /// way.
        /// </summary>
        private bool isEmpty(string sqlstr)
        {
            bool empty = false;
            SqlDataReader r;
            r = Database.gettable(sqlstr);
            if (r.Read() == false)
            {
                empty = true;
            }
            clos(r);
            return empty;
        }
        #endregion
        #region  粗体
        private void ckb_jc_CheckedChanged(object sender, EventArgs e)
        {
            if (cmb_zt.SelectedItem != null)
            {
                if (txb_XMname.Text != "" && label_name_selected != 0)
                {
                    foreach (Control myControllab in panel.Controls)
                    {
                        // The toggle runs only while ckbchecked is true, so syncing the box in
                        // lab_Y_MouseDown does not change the font.
                        if (ckbchecked == true)
                        {
                            if (linename == myControllab.Top.ToString() + "*" + myControllab.Left.ToString() && myControllab.Text == txb_XMname.Text)
                            {
                                ChangeF(myControllab, 3);
                                break;
                            }

                        }
                    }
                }
            }
        }
        #endregion
        #region 下滑线
        private void ckb_xhx_CheckedChanged(object sender, EventArgs e)
        {
            if (cmb_zt.SelectedItem != null)
            {
                // Unlike the bold handler, this one does not require txb_XMname to be non-empty.
                if (label_name_selected != 0)
                {
                    foreach (Control myControllab in panel.Controls)
                    {
                        if (ckbchecked == true)
                        {
                            if (linename == myControllab.Top.ToString() + "*" + myControllab.Left.ToString() && myControllab.Text == txb_XMname.Text)
                            {
                                ChangeF(myControllab, 4);
                                break;
                            }

                        }
                    }
                }
            }
        }
        #endregion
        #region 设计要求是否换行
        private void chkIsNewLine_CheckedChanged(object sender, EventArgs e)
        {
            if (cmb_zt.SelectedItem != null)
            {
                if (label_name_selected != 0)
                {
                    foreach (Control myControllab in panel.Controls)
                    {
                        if (linename == myControllab.Top.ToString() + "*" + myControllab.Left.ToString() && myControllab.Text == txb_XMname.Text)
                        {
                            // The whole string is replaced, so any time format stored after the
                            // first two characters becomes YYYY-MM-DD.
                            if (chkIsNewLine.Checked)
                            {
                                myControllab.AccessibleDefaultActionDescription = "10YYYY-MM-DD";
                                break;
                            }
                            else
                            {
                                myControllab.AccessibleDefaultActionDescription = "00YYYY-MM-DD";
                                break;
                            }
                        }
                    }
                }
            }
        }
        #endregion
        private void 添加水平直线ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // A line added from the menu gets an empty tag, so its AccessibleDescription is empty.
            Label mypanelab = (Label)Addpanel("", 2, "");
            panel.Controls.Add(mypanelab);
        }
        #region 线条标签事件
        /// <summary>
        /// While dragging with the left button, this reuses the shared size fields as scratch: Left
        /// goes into CurrentHeight and Top into CurrentWidth before the mode-2 conversion. The
        /// paper size there is overwritten until ChangePanel reloads it from txb_zz.
        /// </summary>
        private void peL_MouseMove(object sender, MouseEventArgs e)
        {
            Label lab = (Label)sender;
            if (e.Button == MouseButtons.Left)
            {
                CurrentHeight = lab.Left;
                CurrentWidth = lab.Top;
                double[] t = WidthAndHeight(2);
                lab_X.Text = Convert.ToInt32(t[0]).ToString() + "mm";
                lab_Y.Text = Convert.ToInt32(t[1]).ToString() + "mm";
                // The rounded millimetre pair is kept in Tag as "a*b"; with ratio 1 and DPI 96,
                // Top 378 and Left 189 give "100*50".
                lab.Tag = Convert.ToInt32(t[0]) + "*" + Convert.ToInt32(t[1]);
                lab_len.Text = lab.Tag.ToString();
            }
        }
        #endregion
        #region 图片事件
        /// <summary>
        /// Only while Open is set, a click adds the picture to More and colours it light blue,
        /// unless addList returns 1. The panel tooltip then shows the count.
        /// </summary>
        private void pbE_MouseClick(object sender, MouseEventArgs e)
        {
            if (Open)
            {
                PictureBox Pic = (PictureBox)sender;
                int l = addList(Pic);
                if (l != 1)
                {
                    More.Add(Pic);
                    Pic.BackColor = Color.LightBlue;
                }
                if (More != null)
                {
                    toolTip1.SetToolTip(panel, "已选中" + More.Count.ToString());
                }

            }


        }
        /// <summary>
        /// Lines and barcodes turn off the font controls, since these handlers never load a font
        /// into them.
        /// </summary>
        private void peL_MouseDown(object sender, MouseEventArgs e)
        {
            Label lab = (Label)sender;
            linename = lab.Top.ToString() + "*" + lab.Left.ToString();
            pb.WireControl(lab);
            cmb_zt.Enabled = false;
            cmb_ztsize.Enabled = false;
            ckb_jc.Enabled = false;
            ckb_xhx.Enabled = false;
            txt_WT.Focus();
        }
        private void pbE_MouseDown(object sender, MouseEventArgs e)
        {
            PictureBox lab = (PictureBox)sender;
            linename = lab.Top.ToString() + "*" + lab.Left.ToString();
            pb.WireControl(lab);
            cmb_zt.Enabled = false;
            cmb_ztsize.Enabled = false;
            ckb_jc.Enabled = false;
            ckb_xhx.Enabled = false;
            txt_WT.Focus();
        }
        /// <summary>
        /// Same position bookkeeping as peL_MouseMove, applied to pictures: Tag gets the rounded
        /// millimetre pair, and lab_X, lab_Y and lab_len show it.
        /// </summary>
        private void pbE_MouseMove(object sender, MouseEventArgs e)
        {
            PictureBox lab = (PictureBox)sender;

            if (e.Button == MouseButtons.Left)
            {
                CurrentHeight = lab.Left;
                CurrentWidth = lab.Top;
                double[] x = WidthAndHeight(2);
                lab_X.Text = Convert.ToInt32(x[0]).ToString() + "mm";
                lab_Y.Text = Convert.ToInt32(x[1]).ToString() + "mm";
                lab.Tag = Convert.ToInt32(x[0]) + "*" + Convert.ToInt32(x[1]);
                lab_len.Text = lab.Tag.ToString();
            }
        }
        #endregion
    }
}
