/*
 * Part of the print-template designer form. Choosing a template in cmb_mb reads its background
 * image, print settings, paper and item rows from SQL Server, then rebuilds the design surface
 * panel as labels and picture boxes; addControlXM turns each item row into a control. Positions
 * and sizes go through the shared fields CurrentHeight, CurrentWidth and MagnificationRatio, which
 * are loaded right before each WidthAndHeight call. Each control keeps its data in Name, Tag, Text
 * and the Accessible* properties, and the barcode and arrow-key handlers here find items by those
 * strings. The rest handles adding custom, barcode, page-number and QR items, moving or deleting
 * the selected item by keyboard, creating template names, importing paper sizes from a text file
 * and checking for data updates.
 */
namespace SydeDex
{
    using System;
    using System.Drawing;
    using System.Windows.Forms;
    using System.Collections.Generic;
    using BarcodeLib;
    using System.Drawing.Printing;
    using System.Data.OleDb;
    using System.Data.SqlClient;
    using System.Data;
    using System.IO;
    public partial class FrmPrint : Form
    {
        /// <summary>
        /// Rebuilds the design surface for the selected template, and the order of steps matters.
        /// txb_mbName is set before getMbid because getMbid looks the id up by that text box.
        /// addControlXM must run before cboSize and cboVersion are set, because it fills ERsize and
        /// version from the QR row. Only SqlException is caught and shown; any other exception
        /// leaves the handler.
        /// </summary>
        private void cmb_mb_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The delete-background item is disabled here only when there is no background on
            // entry; it is enabled again below once an image decodes.
            if (panel.BackgroundImage == null)
            {
                删除背景ToolStripMenuItem.Enabled = false;
            }
            try
            {

                // Keeps only btnLeft, msp and btnRight in pl_sz. The loop runs from the last index
                // down because each Remove shifts later controls to lower indices; a forward loop
                // would skip the control after each removed one.
                for (int k = pl_sz.Controls.Count - 1; k >= 0; k--)//资源清理
                {
                    Control c = pl_sz.Controls[k];
                    if (c.Name != "btnLeft" && c.Name != "msp" && c.Name != "btnRight")
                    {
                        pl_sz.Controls.Remove(c);
                    }
                }
                // A blank template name stops here, after pl_sz is cleared but before panel and
                // the other settings are touched.
                if (cmb_mb.Text.Trim() == "")
                {
                    return;
                }
                panel.Controls.Clear();

                cmb_bl.SelectedIndex = 0;
                txb_zz.Text = "无";
                txb_mbName.Text = cmb_mb.SelectedItem.ToString();
                getMbid();

                // Doubling single quotes keeps a name such as a'b inside the SQL string literal.
                string sql_mbstyle = "select ImageIcon  from tb_mb where mbname='" + cmb_mb.SelectedItem.ToString().Trim().Replace("'", "''") + "'";
                SqlDataReader dr1 = Database.gettable(sql_mbstyle);

                // Each row's ImageIcon bytes are decoded into a Bitmap stretched over panel. Bytes
                // that fail to decode are ignored and leave the current background, while a NULL
                // ImageIcon removes it.
                while (dr1.Read())
                {
                    if (dr1["ImageIcon"] != DBNull.Value)
                    {
                        try
                        {
                            byte[] picbyte = (byte[])dr1["ImageIcon"];
                            System.IO.MemoryStream ms = new System.IO.MemoryStream(picbyte);
                            Bitmap bmp = new Bitmap(ms);
                            panel.BackgroundImage = bmp;
                            panel.BackgroundImageLayout = ImageLayout.Stretch;
                            删除背景ToolStripMenuItem.Enabled = true;
                        }
                        catch
                        {

                        }
                    }
                    else
                    {
                        panel.BackgroundImage = null;
                    }
                }
                // ISNULL gives every column a default, such as RowPicth 0 and priceLX 实价, so the
                // conversions below do not meet DBNull.
                sql_mbstyle = "select Isnull(RowPicth,0) RowPicth,isnull(timelx,'') timelx,Isnull(PrintCross,0) PrintCross";
                sql_mbstyle += ",isnull(mblx,0) mblx,isnull(howmanytoothkind,0) howmanytoothkind,isnull(printdirection,0) printdirection,isnull(priceLX,'实价') priceLX";

                sql_mbstyle = sql_mbstyle + ",isnull(sendTimeStyle,0) sendTimeStyle from tb_mb where mbid='" + mbid + "'";
                SqlDataReader dr = Database.gettable(sql_mbstyle);

                if (dr.HasRows)
                {
                    dr.Read();
                    // The float round trip normalises stored text, for example 2.50 becomes 2.5,
                    // so it can match the combo item text.
                    cmb_rowpitch.SelectedItem = Convert.ToSingle(dr["RowPicth"].ToString()).ToString();

                    ckb_cross.Checked = false;
                    // A bit column reads back as True and an int column as 1; both count as
                    // checked.
                    if (dr["printcross"].ToString() == "1" || dr["printcross"].ToString() == "True")
                    {
                        ckb_cross.Checked = true;
                    }
                    ckbCard.Checked = false;
                    if (dr["mblx"].ToString() == "1")
                    {
                        ckbCard.Checked = true;
                    }
                    if (dr["printdirection"].ToString() == "1")
                    {
                        ckbPrintDirection.Checked = true;
                    }
                    else
                    {
                        ckbPrintDirection.Checked = false;
                    }
                    // ISNULL only replaces NULL, so an empty priceLX is skipped and cmb_price
                    // keeps its selection.
                    if (dr["priceLX"].ToString() != "")
                    {
                        cmb_price.SelectedItem = dr["priceLX"].ToString();
                    }
                    numericUpDown1.Value = Convert.ToInt16(dr["howmanytoothkind"]);
                    if (dr["sendTimeStyle"].ToString() == "1")
                    {
                        chkSendTime.Checked = true;
                    }
                    else {
                        chkSendTime.Checked = false;
                    }
                }
                clos(dr);

                string sql_zzname = "select zzname from v_mbzz where mbid='" + mbid + "'";
                SqlDataReader dr2 = Database.gettable(sql_zzname);

                if (dr2.HasRows)
                {
                    dr2.Read();
                    string ZZ = Convert.ToString(dr2["zzname"]);
                    // Clearing first makes the selection change, and SelectedIndexChanged fire,
                    // even when ZZ was already selected.
                    cmd_zz.SelectedIndex = -1;//先清空选集，再选择
                    cmd_zz.SelectedItem = ZZ;

                    DataSet ds = new DataSet();

                    string sql = "select xmid,ztid,size,underline,x,y,bold,xmname,XMSIZEH,XMSIZEW,othername,";
                    sql += " isnull(isnewline,0) isnewline,Isnull(timeLX,'') timeLX ";
                    // The 13 columns fix the indexes addControlXM reads: 0 xmid, 1 ztid, 2 size, 3
                    // underline, 4 x, 5 y, 6 bold, 7 xmname, 8 XMSIZEH, 9 XMSIZEW, 10 othername,
                    // 11 isnewline, 12 timeLX. Adding or reordering columns shifts every index.
                    sql = sql + " from v_mbxm where mbid='" + mbid + "' order by xmid";

                    ds = Database.getDataSet(sql, "v_mbxm");//获取模板项目类

                    int n1 = ds.Tables[0].Rows.Count;  //row
                    int n2 = 13;  //column

                    // Items and the product and year settings load only when the template has a
                    // paper row and at least one item row.
                    if (n1 != 0)
                    {
                        string[][] style = new string[n1][];
                        for (int i = 0; i < n1; i++)
                        {
                            style[i] = new string[n2];
                            for (int j = 0; j < n2; j++)
                            {
                                // Convert.ToString turns DBNull into an empty string, so nullable
                                // columns arrive as "".
                                style[i][j] = Convert.ToString(ds.Tables[0].Rows[i][j]);
                            }
                        }
                        addControlXM(panel, n1, style);
                        cboSize.SelectedItem = ERsize.ToString();
                        cboVersion.SelectedItem = version.ToString();
                        // mbid is numeric, so here it goes into the SQL without quotes.
                        sql = "select isnull(ProductSet,0) productset ,isnull(LastYearKind,10) lastyearkind  from tb_mb where mbid=" + mbid;
                        dr2 = Database.gettable(sql);
                        if (dr2.HasRows)
                        {
                            dr2.Read();
                            // A productset beginning with 2 packs a count after that digit: 25
                            // selects index 2 and sets NumProNum to 5. Any other value is used
                            // directly as the index; for example, 1 selects index 1.
                            if (Convert.ToString(dr2["productset"]).IndexOf("2") == 0)
                            {
                                cmbProductSet.SelectedIndex = 2;
                                NumProNum.Value = Convert.ToInt32(Convert.ToString(dr2["productset"]).Substring(1, Convert.ToString(dr2["productset"]).Length - 1));
                            }
                            else
                            {
                                cmbProductSet.SelectedIndex = Convert.ToInt16(dr2["productset"]);
                            }
                            // lastyearkind is read in two parts. The first character picks rdbNYR
                            // for 1, otherwise rdbN. The rest picks rdbMaxYear for 1, rdbMinYear
                            // for 2, otherwise rdbEvery. The default 10 gives rdbNYR and rdbEvery,
                            // and 12 gives rdbNYR and rdbMinYear.
                            if (Convert.ToString(dr2["lastyearkind"]).IndexOf("1") == 0)
                            {
                                rdbNYR.Checked = true;
                            }
                            else
                            {
                                rdbN.Checked = true;
                            }
                            if (Convert.ToString(dr2["lastyearkind"]).Substring(1) == "1")
                            {
                                rdbMaxYear.Checked = true;
                            }
                            else if (Convert.ToString(dr2["lastyearkind"]).Substring(1) == "2")
                            {
                                rdbMinYear.Checked = true;
                            }
                            else
                            {
                                rdbEvery.Checked = true;
                            }
                        }
                    }

                }
                clos(dr2);
            }
            catch (System.Data.SqlClient.SqlException err)
            {
                MessageBox.Show(err.Message);

            }
        }
        //拼接查询语句
        private string select(string tb_name, string where)
        {
            // where is inserted as given: select("tb_mb", "mbid=3") returns select * from tb_mb
            // where mbid=3.
            return "select * from " + tb_name + " where " + where;
        }
        //拼接UPDATE语句
        private string updata(string tb_name, string rowname, string where)
        {
            // rowname must already hold the whole assignment list: updata("tb_mb", "mbname='a'",
            // "mbid=3") gives update tb_mb set mbname='a' where mbid=3.
            return "update " + tb_name + " set " + rowname + " where " + where;
        }
        //拼接insert语句
        private string insert(string tb_name, string values)
        {
            // values must carry the column list and the VALUES clause, for example (mbname) values
            // ('a'); a trailing space is appended.
            return "insert into " + tb_name + " " + values + " ";
        }
        /// <summary>
        /// 添加项目
        /// </summary>
        private void addControlXM(Control panel, int num, string[][] style)
        {
            // Creates one control per style row and adds it to panel, with the kind chosen by
            // column 7. pic becomes a bordered PictureBox, line a black Label, 条形码keywords a
            // barcode Label, 二维码keywords a QR Label, 自定义 a yellow custom Label, and anything else
            // an element Label. Each size or position conversion first loads CurrentHeight,
            // CurrentWidth and MagnificationRatio, then calls WidthAndHeight(1).
            Label[] label = new Label[num];
            // pic holds the picture boxes for the AddRange after the loop; entries for rows that
            // are not pictures stay null.
            PictureBox[] pic = new PictureBox[num];


            for (int i = 0; i < num; i++)
            {
                label[i] = new Label();
                FontStyle fs = System.Drawing.FontStyle.Regular;
                // Columns 3 and 6 are the underline and bold flags as text. True on both gives
                // Bold|Underline; True on neither keeps the label's default font style.
                if (style[i][3] == "True" && style[i][6] != "True")
                {
                    fs |= System.Drawing.FontStyle.Underline;
                }
                else if (style[i][6] == "True" && style[i][3] != "True")
                {
                    fs |= System.Drawing.FontStyle.Bold;
                }
                else if (style[i][3] == "True" && style[i][6] == "True")
                {
                    fs = fs | System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline;
                }
                else
                {
                    fs = label[i].Font.Style;
                }
                MagnificationRatio = 1;
                // Column 4 (x) goes into CurrentHeight and column 5 (y) into CurrentWidth; loca[0]
                // becomes the left and loca[1] the top.
                CurrentHeight = Convert.ToSingle(style[i][4]);
                CurrentWidth = Convert.ToSingle(style[i][5]);
                double[] loca = WidthAndHeight(1);
                label[i].Location = new System.Drawing.Point(Convert.ToInt32(loca[0]), Convert.ToInt32(loca[1]));
                label[i].AccessibleName = style[i][10];
                //设置自定义时间
                label[i].AccessibleDefaultActionDescription = style[i][11] + "0" + style[i][12];
                // The action description packs column 11 (isnewline), a flag 0 or 1, and a time
                // format. Items whose othername contains 日期 or 时间 get flag 1 and, when timeLX is
                // empty, YYYY-MM-DD, so isnewline 0 gives 01YYYY-MM-DD. Other items get flag 0
                // followed by timeLX.
                if (label[i].AccessibleName.IndexOf("日期") > -1 || label[i].AccessibleName.IndexOf("时间") > -1)
                {
                    if (style[i][12] == "")
                    {
                        label[i].AccessibleDefaultActionDescription = style[i][11] + "1" + "YYYY-MM-DD";
                    }
                    else
                    {
                        label[i].AccessibleDefaultActionDescription = style[i][11] + "1" + style[i][12];
                    }
                }

                // For pic rows the Label made above is never added to panel; only the PictureBox
                // reaches it, through AddRange after the loop.
                if (style[i][7] == "pic")//对pic类进行赋值
                {
                    pic[i] = new PictureBox();
                    // The size comes from columns 8 and 9, then the location from 4 and 5, each
                    // through its own WidthAndHeight call.
                    CurrentHeight = Convert.ToSingle(style[i][8]);
                    CurrentWidth = Convert.ToSingle(style[i][9]);
                    MagnificationRatio = 1;
                    double[] rtsize1 = WidthAndHeight(1);
                    pic[i].BackColor = Color.Transparent;
                    pic[i].BorderStyle = BorderStyle.FixedSingle;
                    pic[i].Size = new System.Drawing.Size(Convert.ToInt32(Convert.ToSingle(rtsize1[0])), Convert.ToInt32(Convert.ToSingle(rtsize1[1])));
                    CurrentHeight = Convert.ToSingle(style[i][4]);
                    CurrentWidth = Convert.ToSingle(style[i][5]);
                    double[] loca1 = WidthAndHeight(1);
                    pic[i].Location = new System.Drawing.Point(Convert.ToInt32(loca1[0]), Convert.ToInt32(loca1[1]));
                    pic[i].Tag = style[i][4] + "*" + style[i][5];//坐标
                    pic[i].AccessibleName = "";     //设置其名字识别是否为图片
                    pic[i].MouseClick += pbE_MouseClick;
                    pic[i].MouseDown += pbE_MouseDown;
                    pic[i].MouseMove += pbE_MouseMove;
                    pic[i].SizeChanged += pbE_SizeChange;
                    // AccessibleDescription keeps the stored size as column 9 * column 8, while
                    // Tag keeps x*y.
                    pic[i].AccessibleDescription = style[i][9] + "*" + style[i][8];

                    pic[i].Name = style[i][0];//id
                    pic[i].ContextMenuStrip = this.CMS_DEL;
                    // This replaces the empty AccessibleName set above, so every picture box ends
                    // up named 矩形.
                    pic[i].AccessibleName = "矩形";

                    pic[i].AccessibleDefaultActionDescription = style[i][10];//自定义名称

                }
                else if (style[i][7] == "line" || style[i][7] == "条形码keywords")
                {
                    if (style[i][7] == "line")
                    {
                        label[i].Text = "line";
                        label[i].BackColor = Color.Black;
                        label[i].BorderStyle = BorderStyle.None;
                        CurrentHeight = Convert.ToSingle(style[i][8]);
                        CurrentWidth = Convert.ToSingle(style[i][9]);
                        MagnificationRatio = 1;
                        double[] rtsize1 = WidthAndHeight(1);
                        label[i].Size = new System.Drawing.Size(Convert.ToInt32(Convert.ToSingle(rtsize1[0])), Convert.ToInt32(Convert.ToSingle(rtsize1[1])));
                        label[i].AccessibleName = "线条";
                    }
                    else
                    {
                        // The barcode handlers for txb_crossW, txb_crossH and cboCode find barcode
                        // labels by exactly this Text, so it must stay identical in all four
                        // places.
                        label[i].Text = "llIIlllllIIllIIIIllllIIIIIIllllllllIIlllllIIllIIIIllllIIIIIIllllll";
                        // Column 1 is the font family here and is also kept as AccessibleName and
                        // as the cboCode selection.
                        label[i].Font = new Font(style[i][1], 12, FontStyle.Bold);//style[i][1]为条形码名称
                        label[i].BorderStyle = BorderStyle.FixedSingle;
                        // Height comes from column 9 and width from column 8, through
                        // InterFaceHUnit and InterFaceWUnit rather than WidthAndHeight.
                        CurrentHeight = Convert.ToSingle(InterFaceHUnit(Convert.ToInt32(Convert.ToSingle(style[i][9]))));
                        CurrentWidth = Convert.ToSingle(InterFaceWUnit(Convert.ToInt32(Convert.ToSingle(style[i][8]))));
                        // Oversized barcodes are cut back and their stored sizes replaced. A
                        // height over 40 becomes 40 with column 9 set to 10; a width over 220
                        // becomes 132 with column 8 set to 35. A barcode converting to 300 wide
                        // therefore shows 132 wide, and txb_crossW reads 35.
                        if (CurrentHeight > 40)
                        {
                            CurrentHeight = 40;
                            style[i][9] = Convert.ToString(10);
                        }
                        if (CurrentWidth > 220)
                        {
                            CurrentWidth = 132;
                            style[i][8] = Convert.ToString(35);
                        }
                        label[i].Size = new System.Drawing.Size(Convert.ToInt32(CurrentWidth), Convert.ToInt32(CurrentHeight));
                        // These text boxes and cboCode are set before this label is added to
                        // panel, so any change handlers they raise reach only barcode labels
                        // already there.
                        txb_crossH.Text = style[i][9];
                        txb_crossW.Text = style[i][8];
                        label[i].AccessibleName = style[i][1];
                        this.cboCode.SelectedItem = style[i][1];
                    }
                    label[i].AutoSize = false;
                    label[i].MouseClick += lab_Y_MouseClick;
                    label[i].MouseMove += peL_MouseMove;
                    label[i].SizeChanged += peL_SizeChanged;
                    label[i].MouseDown += peL_MouseDown;
                    label[i].AccessibleDescription = "";
                    // For line and barcode labels, Name holds the size as column 9 * column 8 and
                    // Tag the position as x*y.
                    label[i].Name = style[i][9] + "*" + style[i][8];
                    label[i].Tag = style[i][4] + "*" + style[i][5];
                    label[i].ContextMenuStrip = this.CMS_DEL;
                    label[i].BringToFront();
                    panel.Controls.Add(label[i]);
                }
                else
                {
                    if (style[i][7] != "自定义")
                    {
                        if (style[i][7] == "二维码keywords")
                        {
                            label[i].Text = "二维码";
                            label[i].ForeColor = Color.Red;
                            label[i].AccessibleName = "二维码";
                            label[i].AutoSize = true;
                            // version and ERsize go through double so stored text like 3.0
                            // converts. The caller copies them into cboVersion and cboSize after
                            // this method returns, and a later QR row overwrites an earlier one.
                            version = Convert.ToInt16(Convert.ToDouble(style[i][8]));
                            ERsize = Convert.ToInt16(Convert.ToDouble(style[i][9]));
                        }
                        else
                        {
                            label[i].Text = style[i][7];
                            label[i].AccessibleName = "元素";
                            // These long-text items get a fixed, bordered box sized from columns 8
                            // and 9, with the size also kept in AccessibleDescription as 8*9. All
                            // other elements size to their text.
                            if ((((style[i][7] == "备注") || (style[i][7] == "随单附件")) || (((style[i][7] == "外返备注") || (style[i][7] == "内返原因")) || (style[i][7] == "医生习惯"))) || (((((style[i][7] == "医院名称") || (style[i][7] == "医院备注")) || ((style[i][7] == "上次制作人") || (style[i][7] == "设计要求"))) || ((((style[i][7] == "发货地址") || (style[i][7] == "设计图1")) || (style[i][7] == "设计图2")) || ((style[i][7] == "外返原因") || (style[i][7] == "牙色")))) || (((style[i][7] == "产品名称") || (style[i][7] == "医院客户产品别名")))))
                            {

                                CurrentHeight = Convert.ToSingle(style[i][8]);
                                CurrentWidth = Convert.ToSingle(style[i][9]);
                                MagnificationRatio = 1;
                                double[] rtsize1 = WidthAndHeight(1);
                                label[i].BorderStyle = BorderStyle.FixedSingle;
                                label[i].AutoSize = false;
                                label[i].Size = new System.Drawing.Size(Convert.ToInt32(Convert.ToSingle(rtsize1[0])), Convert.ToInt32(Convert.ToSingle(rtsize1[1])));
                                label[i].AccessibleDescription = style[i][8] + "*" + style[i][9];
                            }
                            else
                            {
                                label[i].AutoSize = true;
                            }
                        }
                        label[i].Name = style[i][0].ToString();
                    }
                    else
                    {
                        // Custom items show othername and take Name from the CustomLabelIdBase
                        // counter, which is then advanced so the next custom label gets a
                        // different id.
                        label[i].Text = style[i][10];
                        label[i].BackColor = Color.Yellow;
                        label[i].BorderStyle = BorderStyle.FixedSingle;
                        label[i].Name = CustomLabelIdBase.ToString();
                        label[i].ContextMenuStrip = this.CMS_DEL;
                        label[i].AutoSize = true;

                        label[i].AccessibleName = "自定义";
                        this.CustomLabelIdBase++;
                    }
                    // The font family comes from column 1 and the size from column 2, parsed as an
                    // integer, with the style built at the top of the loop.
                    label[i].Font = new Font(style[i][1], (float)Convert.ToInt32(style[i][2]), fs);
                    label[i].MouseClick += lab_Y_MouseClick;
                    label[i].MouseMove += lab_Y_MouseMove;
                    label[i].SizeChanged += lab_Y_SizeChanged;
                    label[i].MouseDown += lab_Y_MouseDown;
                    label[i].Tag = style[i][4] + "*" + style[i][5];//坐标
                    label[i].BringToFront();
                    panel.Controls.Add(label[i]);

                }
            }
            panel.Controls.AddRange(pic);
        }

        private void addPic(Control panel, int num, string[][] style)
        {
        }


        private void cmb_mb_KeyPress(object sender, KeyPressEventArgs e)
        {
        }

        /// <summary>
        /// Sets mbid from the tb_mb row whose mbname equals txb_mbName, not cmb_mb, so callers fill
        /// txb_mbName first. mbid is reset to 0 first, so an unknown name leaves 0, and with
        /// duplicate names the first row read wins.
        /// </summary>
        private void getMbid()//取模板id
        {
            mbid = 0;
            SqlDataReader dr1 = Database.gettable("select mbid from tb_mb where mbname='" + txb_mbName.Text.Replace("'", "''") + "'");
            if (dr1.HasRows)
            {
                dr1.Read();
                mbid = Convert.ToInt32(dr1[0]);
            }
            clos(dr1);
        }

        private void cmb_mb_SelectionChangeCommitted(object sender, EventArgs e)
        {

        }

        private void txb_othername_Leave(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// addZDYxm names the new label with the current CustomLabelIdBase, and this handler then
        /// advances it. The italic prompt put into txb_othername is cleared by
        /// txb_othername_MouseDown when the box is clicked.
        /// </summary>
        private void 自定义项目ToolStripMenuItem_Click(object sender, EventArgs e)
        {

            addZDYxm();
            txb_othername.Text = "在此输入自定义项目名称";
            txb_othername.Font = new Font("宋体", 9, FontStyle.Italic);
            CustomLabelIdBase++;
        }

        private void addZDYxm()
        {
            // A new custom label starts with Tag 0*0, size description 20*20 and action
            // description 00YYYY-MM-DD, the same string formats addControlXM gives loaded items.
            Label lb = new Label();
            lb.Name = CustomLabelIdBase.ToString();
            lb.Tag = "0*0";
            lb.AccessibleName = "自定义";
            lb.AccessibleDescription = "20*20";
            lb.AccessibleDefaultActionDescription = "00YYYY-MM-DD";
            lb.Text = "请在文本框中输入";
            lb.Font = new Font("宋体", 9, FontStyle.Regular);
            lb.MouseClick += new MouseEventHandler(lab_Y_MouseClick);
            lb.MouseDown += lab_Y_MouseDown;
            lb.MouseMove += lab_Y_MouseMove;
            lb.ContextMenuStrip = this.CMS_DEL;

            lb.BackColor = Color.Yellow;
            lb.BorderStyle = BorderStyle.FixedSingle;
            lb.AutoSize = true;
            panel.Controls.Add(lb);

        }
        private void txb_othername_MouseDown(object sender, MouseEventArgs e)
        {
            // Only the exact prompt text is cleared, so a name already typed is kept.
            if (txb_othername.Text.Trim() == "在此输入自定义项目名称")
            {
                txb_othername.Text = "";
            }
        }


        private void 条形码ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Addpanel builds the control; this handler only places it on panel.
            panel.Controls.Add(Addpanel("", 4, ""));
        }

        private void 页码ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            panel.Controls.Add(this.Addpanel("页码", 1, "153"));
        }

        private void txb_crossW_TextChanged(object sender, EventArgs e)
        {
            // Resizes every barcode label, found by its fixed Text, to the typed width converted
            // by InterFaceWUnit; an empty box changes nothing. Typing 35 sets each barcode width
            // to InterFaceWUnit(35).
            foreach (Control c in panel.Controls)
            {
                if (c.Text == "llIIlllllIIllIIIIllllIIIIIIllllllllIIlllllIIllIIIIllllIIIIIIllllll" && txb_crossW.Text != "" && txb_crossW.Text != null)
                {
                    c.Width = Convert.ToInt32(InterFaceWUnit(Convert.ToInt32(Convert.ToSingle(txb_crossW.Text))));
                }
            }
        }

        private void txb_crossH_TextChanged(object sender, EventArgs e)
        {
            foreach (Control c in panel.Controls)
            {
                // Same as the width handler, using InterFaceHUnit for the height.
                if (c.Text == "llIIlllllIIllIIIIllllIIIIIIllllllllIIlllllIIllIIIIllllIIIIIIllllll" && txb_crossH.Text != "" && txb_crossH.Text != null)
                {
                    c.Height = Convert.ToInt32(InterFaceHUnit(Convert.ToInt32(Convert.ToSingle(txb_crossH.Text))));
                }
            }
        }

        private void cboCode_SelectedIndexChanged(object sender, EventArgs e)
        {
            foreach (Control c in panel.Controls)
            {
                // The chosen code type replaces AccessibleName on every barcode label, where
                // addControlXM stored column 1.
                if (c.Text == "llIIlllllIIllIIIIllllIIIIIIllllllllIIlllllIIllIIIIllllIIIIIIllllll")
                {
                    c.AccessibleName = cboCode.SelectedItem.ToString();
                }
            }
        }

        /// <summary>
        /// 检查是否有效数字
        /// </summary>
        public void Estimate_Key(KeyPressEventArgs e, string s, int n)
        {
            // With n 0, only digits, Enter and Backspace are accepted; n 1 also accepts one
            // decimal point. Setting Handled drops the key.
            if (n == 0)
            {
                if (((e.KeyChar > '9') || (e.KeyChar < '0')) && ((e.KeyChar != '\r') && (e.KeyChar != '\b')))
                {
                    e.Handled = true;
                }
            }
            if (n == 1)
            {
                if ((((e.KeyChar > '9') || (e.KeyChar < '0')) && ((e.KeyChar != '.') && (e.KeyChar != '\r'))) && (e.KeyChar != '\b'))
                {
                    e.Handled = true;
                }
                else if (e.KeyChar == '.')
                {
                    // A point is refused as the first character or when s already holds one. For s
                    // 12 it is accepted; for s 1.2 or an empty s it is not. The check uses the
                    // whole text, not the caret position.
                    if (s == "")
                    {
                        e.Handled = true;
                    }
                    else if ((s.Length > 0) && (s.IndexOf(".") > -1))
                    {
                        e.Handled = true;
                    }
                }
            }
        }

        private void txb_crossW_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Width and height take whole numbers only.
            this.Estimate_Key(e, this.txb_crossW.Text.Trim(), 0);
        }

        private void txb_crossH_KeyPress(object sender, KeyPressEventArgs e)
        {
            this.Estimate_Key(e, this.txb_crossH.Text.Trim(), 0);
        }

        private void label19_Click(object sender, EventArgs e)
        {

        }

        private void cmb_mb_Leave(object sender, EventArgs e)
        {
            lab_secssed.Visible = false;
        }

        private void cmb_mb_KeyDown(object sender, KeyEventArgs e)
        {

        }

        private void txb_mbName_KeyDown(object sender, KeyEventArgs e)
        {

            //检查是否存在相同名字 //插入新模板名字
            if (e.KeyCode == Keys.Return && txb_mbName.Text.Trim() != "")
            {
                // IsmbNameRight decides whether the name is free. A taken name only shows a
                // message and puts the name into cmb_mb.
                if (!IsmbNameRight())
                {
                    lab_secssed.Text = "已有相同模板名";
                    cmb_mb.Text = txb_mbName.Text.Trim();
                    lab_secssed.Visible = true;
                    return;
                }

                // The new tb_mb row gets only mbname, and the ISNULL defaults in
                // cmb_mb_SelectedIndexChanged cover its unset columns.
                Database.getsqlcom("insert into tb_mb (mbname) values ('" + txb_mbName.Text.Trim().Replace("'", "''") + "')");
                cmb_mb.Text = txb_mbName.Text.Trim();
                cmb_mb.Items.Add(txb_mbName.Text.Trim());
                lab_secssed.Text = "模板名有效";
                // panel is cleared so the new template starts empty.
                panel.Controls.Clear();
                lab_secssed.Visible = true;
            }
        }

        private void txb_mbName_TextChanged(object sender, EventArgs e)
        {

        }

        private void companyitem_DropDownItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {

        }
        /// <summary>
        /// 清空所有项目
        /// </summary>
        private void 清空ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // The confirmation appears only when panel already has items.
            if (panel.Controls.Count != 0)
            {
                DialogResult dr;
                dr = MessageBox.Show("您确定要清空所有项目？", "是否清空？", MessageBoxButtons.OKCancel, MessageBoxIcon.Question);
                if (dr == DialogResult.OK)
                {
                    panel.Controls.Clear();
                }
            }
        }

        private void toolStripMenuItem4_Click(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// 导入纸张
        /// </summary>
        private void lab_dr_Click(object sender, EventArgs e)
        {
            // Runs only while lab_dr reads 导入纸张, and hides it after every line imports.
            if (lab_dr.Text == "导入纸张")
            {
                // The relative path is resolved against the process's current directory.
                System.IO.StreamReader s = new System.IO.StreamReader(@"纸张.txt");

                string str = s.ReadToEnd();
                if (str != "")
                    try
                    {
                        // Lines are split on \n, so a \r from Windows line ends stays on each
                        // line. Trim removes it from the name, and the integer parse accepts it as
                        // trailing whitespace.
                        string[] strarr = str.Split(Convert.ToChar('\n'));
                        for (int j = 0; j < strarr.Length; j++)
                        {
                            if (strarr[j] != "")
                            {
                                // Each line needs text after a > and two numbers joined by *.
                                // A4>297*210 stores the name A4>297*210, ZSIZEH 297 and ZSIZEW
                                // 210; the whole trimmed line is kept as the paper name.
                                string[] uname = strarr[j].Split(Convert.ToChar('>'));
                                string[] ulname = uname[1].Split(Convert.ToChar('*'));
                                string tsql = "insert into tb_paper (zzname,ZSIZEW,ZSIZEH) values ('" + strarr[j].Trim().Replace("'", "''") + "','" + Convert.ToInt32(ulname[1]) + "','" + Convert.ToInt32(ulname[0]) + "')";
                                Database.getsqlcom(tsql);
                                cmd_zz.Items.Add(strarr[j].Trim());
                            }
                        }
                        lab_dr.Visible = false;
                    }
                    catch (Exception err)
                    {
                        // A bad line stops the import, but rows inserted before it stay in
                        // tb_paper and cmd_zz.
                        MessageBox.Show(err.Message);
                    }
                s.Dispose();
            }

        }


        private void txt_WT_KeyDown(object sender, KeyEventArgs e)
        {

            // The selected control is found by matching its position string Top*Left against
            // linename. Arrow keys move it one pixel, then linename is rebuilt from the new
            // position so the next press still finds it, and xytag refreshes its Tag and
            // millimetre labels. Delete and Backspace remove it.
            if (e.KeyCode == Keys.Up || e.KeyCode == Keys.Down || e.KeyCode == Keys.Left || e.KeyCode == Keys.Right || e.KeyCode == Keys.Delete || e.KeyCode == Keys.Back)//上下左右
            {
                foreach (Control c in panel.Controls)
                {
                    string top = (c.Top.ToString() + "*" + c.Left.ToString());
                    if (top == linename)
                    {
                        int move = 1;
                        switch (e.KeyCode)
                        {
                            case Keys.Up:
                                c.Top -= move;
                                linename = (c.Top.ToString() + "*" + c.Left.ToString());
                                this.xytag(c);
                                break;
                            case Keys.Down:
                                c.Top += move;
                                linename = (c.Top.ToString() + "*" + c.Left.ToString());
                                this.xytag(c);
                                break;
                            case Keys.Left:
                                c.Left -= move;
                                linename = (c.Top.ToString() + "*" + c.Left.ToString());
                                this.xytag(c);
                                break;
                            case Keys.Right:
                                c.Left += move;
                                linename = (c.Top.ToString() + "*" + c.Left.ToString());
                                this.xytag(c);
                                break;
                            case Keys.Delete:
                                panel.Controls.Remove(c);
                                break;
                            case Keys.Back:
                                panel.Controls.Remove(c);
                                break;

                        }

                    }
                }
            }
            // Shift sets Open; Escape calls Restore, empties More and clears the panel tooltip.
            if (e.KeyCode == Keys.ShiftKey)
            {
                Open = true;
            }
            if (e.KeyCode == Keys.Escape)
            {
                this.Restore();
                this.More.Clear();
                toolTip1.SetToolTip(panel, "");
            }
        }

        /// <summary>
        /// 设置单件坐标tag
        /// </summary>
        private void xytag(Control C)
        {
            // Converts the pixel position back to the stored x*y form with WidthAndHeight(2). Left
            // goes through CurrentHeight and Top through CurrentWidth, the same slots addControlXM
            // uses for x and y. Both results are rounded to whole numbers, shown in lab_X and
            // lab_Y with mm, and written to Tag.
            CurrentHeight = Convert.ToSingle(C.Left);
            CurrentWidth = Convert.ToSingle(C.Top);
            double[] size = WidthAndHeight(2);
            lab_X.Text = Convert.ToInt32(size[0]).ToString() + "mm";
            lab_Y.Text = Convert.ToInt32(size[1]).ToString() + "mm";
            C.Tag = Convert.ToInt32(size[0]) + "*" + Convert.ToInt32(size[1]);
        }

        private void 二维码ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Gets the same AccessibleName 二维码 as QR labels loaded by addControlXM, and the same
            // action description format as new custom labels.
            Label label = (Label)Addpanel("二维码", 1, "66");
            label.ForeColor = Color.Red;
            label.Font = new Font("宋体", 9, FontStyle.Bold);
            label.ContextMenuStrip = this.CMS_DEL;
            label.AccessibleDefaultActionDescription = "00YYYY-MM-DD";
            label.AccessibleName = "二维码";
            panel.Controls.Add(label);
        }

        /// <summary>
        /// 检查软件更新
        /// </summary>
        private void lab_update_Click(object sender, EventArgs e)
        {
            // Calling DoEvents before and after showing picbox lets the indicator paint before the
            // blocking update check.
            Application.DoEvents();
            picbox.Visible = true;
            Application.DoEvents();
            try
            {

                // IsUpdate is called once to test for rows and again to feed DTtoTXT, whose result
                // goes to UPdateTBxm. The form closes after the update succeeds.
                if (IsUpdate().Rows.Count > 0)
                {
                    DialogResult dr;

                    dr = MessageBox.Show("系统数据已经更新，是否进行数据更新？", "是否升级？", MessageBoxButtons.OKCancel, MessageBoxIcon.Question);
                    if (dr == DialogResult.OK)
                    {
                        int m = DTtoTXT(IsUpdate());
                        UPdateTBxm(m);
                        MessageBox.Show("恭喜您更新成功！请重新进入窗体");
                        this.Close();
                    }
                }
                else
                {
                    picbox.Visible = false;
                    lab_update.Text = "已是最新";

                }
            }
            catch (Exception err)
            {
                MessageBox.Show(err.Message);
            }

        }
    }
}
