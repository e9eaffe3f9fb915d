/*
 * Handles zooming, measuring and saving for the label template designer in FrmPrint. Each design
 * control on panel stores its geometry as '*'-joined strings. Tag holds the stored position, and
 * Name or AccessibleDescription holds the stored size, depending on whether the control is a line,
 * a code label, another label or a picture box. Size-change and mouse-move handlers turn on-screen
 * pixels into these strings through WidthAndHeight(2), and newLocation turns them back into pixel
 * Size and Location through WidthAndHeight(1) when the zoom changes. btn_save_Click writes the
 * same strings into tb_mb and tb_xmys in one transaction, and the print-page handler takes one id
 * per page from ClassAddControl.MidList.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Data.SqlClient;
using System.Windows.Forms;
using DentalLibrary;

namespace SydeDex
{
    public partial class FrmPrint : Form
    {
        #region 方法
        /// <summary>
        /// Puts the picture box's pixel size into CurrentHeight/CurrentWidth and converts it with
        /// WidthAndHeight(2). It shows the result in the width and length boxes and stores it in
        /// AccessibleDescription as "width*length". newLocation and btn_save_Click read that same
        /// order back, with the first part as width.
        /// </summary>
        private void pbE_SizeChange(object sender, EventArgs e)
        {
            PictureBox pb = (PictureBox)sender;
            CurrentHeight = pb.Height; CurrentWidth = pb.Width;
            double[] htw = WidthAndHeight(2);
            txb_lineL.Text = Convert.ToSingle(htw[1]).ToString();
            txb_width.Text = Convert.ToSingle(htw[0]).ToString();
            pb.AccessibleDescription = txb_width.Text + "*" + txb_lineL.Text;

        }

        //添加矩形
        private void 添加矩形ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Addpanel with type 3 and the text 矩形 produces the rectangle; the result is cast to
            // PictureBox, so that call has to return one or the cast throws.
            PictureBox p = (PictureBox)Addpanel("", 3, "矩形");
            panel.Controls.Add(p);
        }

        /// <summary>
        /// Rescales the design surface when a zoom entry is chosen. The old panel size is captured
        /// first and MagnificationRatio is set from the entry. When the panel has been edited,
        /// child controls are resized and moved before ChangePanel builds the new panel; otherwise
        /// only the new panel is added. An entry outside the four listed changes nothing but
        /// CurrentHeight and CurrentWidth.
        /// </summary>
        private void cmb_bl_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                float[] lw = lAndw();
                CurrentHeight = lw[0]; CurrentWidth = lw[1];//之前的panel的宽高

                if (cmb_bl.SelectedItem != null)
                {
                    switch (cmb_bl.SelectedItem.ToString())
                    {
                        case "25%":
                            // At this ratio a code label whose Name is 40*100 becomes 25 pixels
                            // wide and 10 high in newLocation.
                            MagnificationRatio = 0.25;
                            // newLocation runs before ChangePanel so it uses the ratio just set;
                            // the controls it returns are then added to panel after the new panel
                            // is in pl_sz.
                            if (isPanelChanged == true)
                            {
                                Control[] cToPrint25 = newLocation();
                                pl_sz.Controls.Add(ChangePanel());
                                panel.Controls.AddRange(cToPrint25);
                            }
                            else
                            {
                                pl_sz.Controls.Add(ChangePanel());
                            }
                            break;
                        case "50%":
                            MagnificationRatio = 0.5;
                            if (isPanelChanged == true)
                            {
                                Control[] cToPrint50 = newLocation();
                                pl_sz.Controls.Add(ChangePanel());
                                panel.Controls.AddRange(cToPrint50);
                            }
                            else
                            {
                                pl_sz.Controls.Add(ChangePanel());
                            }
                            break;
                        case "150%":
                            MagnificationRatio = 1.5;
                            if (isPanelChanged == true)
                            {
                                Control[] cToPrint150 = newLocation();
                                pl_sz.Controls.Add(ChangePanel());
                                panel.Controls.AddRange(cToPrint150);
                            }
                            else
                            {
                                pl_sz.Controls.Add(ChangePanel());
                            }
                            break;
                        case "100%":
                            MagnificationRatio = 1;
                            if (isPanelChanged == true)
                            {
                                Control[] cToPrint100 = newLocation();
                                pl_sz.Controls.Add(ChangePanel());
                                panel.Controls.AddRange(cToPrint100);
                            }
                            else
                            {
                                pl_sz.Controls.Add(ChangePanel());
                            }
                            break;
                        default:
                            break;
                    }

                }

            }
            catch (SqlException ex)
            {
                // The handler name is appended so the message shows which event failed.
                MessageBox.Show(ex.Message + "  报错发生在 cmb_bl_SelectedIndexChanged 事件");
            }
        }

        private void txb_name_TextChanged(object sender, EventArgs e)
        {

        }

        private void cmb_glsx_SelectedIndexChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// While the label is dragged with the left button, shows its position converted with
        /// WidthAndHeight(2). Left goes in as CurrentHeight and Top as CurrentWidth, so the first
        /// result is the horizontal coordinate. The rounded pair is kept in Tag as "x*y", the
        /// format newLocation and btn_save_Click read as position.
        /// </summary>
        private void lab_Y_MouseMove(object sender, MouseEventArgs e)
        {
            try
            {
                Label lab_move = (Label)sender;
                if (e.Button == MouseButtons.Left)
                {
                    CurrentHeight = lab_move.Left; CurrentWidth = lab_move.Top; //获取label的位置
                    double[] htw = WidthAndHeight(2);//计算实际长度  m/mr/0.75
                    lab_X.Text = Convert.ToInt32(htw[0]).ToString() + "mm";
                    lab_Y.Text = Convert.ToInt32(htw[1]).ToString() + "mm";
                    // Convert.ToInt32 rounds each value, e.g. results of 12.4 and 30.6 give Tag
                    // "12*31".
                    lab_move.Tag = Convert.ToInt32(htw[0]) + "*" + Convert.ToInt32(htw[1]);
                    lab_len.Text = lab_move.Tag.ToString();
                }
            }
            catch (SqlException ex)
            {
                MessageBox.Show(ex.Message + "  报错发生在 lab_Y_MouseMove 事件");
            }
        }

        /// <summary>
        /// Rebuilds pixel Size and Location for each visible design control from the strings it
        /// carries, using the current MagnificationRatio. Hidden controls and controls sized
        /// exactly 4x4 are skipped. Only matching controls advance the index, so array slots after
        /// the last match stay null. Each branch reads the size string in its own order.
        /// </summary>
        private Control[] newLocation()
        {
            int a = 0;
            Control[] Controltotest = new Control[panel.Controls.Count];
            if (panel.Controls.Count != 0)
            {
                foreach (Control c in panel.Controls)
                {
                    if (c.Visible && c.Size != new Size(4, 4))
                    {
                        string[] zzbb = c.Tag.ToString().Split(Convert.ToChar('*'));
                        if (c.Text == "line")
                        {
                            // Line labels keep "width*length" in Name, so the second part goes in
                            // as height.
                            string[] namehw = c.Name.Split(Convert.ToChar('*'));
                            CurrentHeight = Convert.ToSingle(namehw[1]); CurrentWidth = Convert.ToSingle(namehw[0]);
                            double[] hw = WidthAndHeight(1);
                            c.Size = new Size(Convert.ToInt32(hw[0]), Convert.ToInt32(hw[1]));
                            Controltotest[a] = c;
                        }
                        else if (c.Text == "llIIlllllIIllIIIIllllIIIIIIllllllllIIlllllIIllIIIIllllIIIIIIllllll") //EAN 和 二位码
                        {
                            // Code labels skip WidthAndHeight: Name's first part is height and its
                            // second is width, each multiplied by MagnificationRatio, e.g. 40*100
                            // at 150% gives a 150x60 control.
                            string[] namewh = c.Name.Split(Convert.ToChar('*'));
                            CurrentHeight = Convert.ToSingle(namewh[0]); CurrentWidth = Convert.ToSingle(namewh[1]);
                            c.Size = new Size(Convert.ToInt32(CurrentWidth * MagnificationRatio), Convert.ToInt32(CurrentHeight * MagnificationRatio));
                            Controltotest[a] = c;
                        }
                        else
                        {
                            // Other labels store "length*width" in AccessibleDescription and
                            // picture boxes store "width*length". The converted pair is used in
                            // order for labels and swapped for every other control.
                            string[] namewh = c.AccessibleDescription.Split(Convert.ToChar('*'));
                            CurrentHeight = Convert.ToSingle(namewh[0]); CurrentWidth = Convert.ToSingle(namewh[1]);
                            double[] hw = WidthAndHeight(1);
                            c.Size = c is Label ? new Size(Convert.ToInt32(hw[0]), Convert.ToInt32(hw[1])) : new Size(Convert.ToInt32(hw[1]), Convert.ToInt32(hw[0]));
                            Controltotest[a] = c;
                        }
                        // Position is converted last and reuses CurrentHeight/CurrentWidth for
                        // Tag's x and y, so the size values must already have been used.
                        CurrentHeight = Convert.ToSingle(zzbb[0]);
                        CurrentWidth = Convert.ToSingle(zzbb[1]);
                        double[] zb = WidthAndHeight(1);
                        c.Location = new Point(Convert.ToInt32(zb[0]), Convert.ToInt32(zb[1]));
                        a++;
                    }
                }
            }
            return Controltotest;
        }
        /// <summary>
        /// Removes the control whose position, written as "Top*Left", equals linename; the match
        /// works only if linename uses the same Top-first format.
        /// </summary>
        private void 删除ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            foreach (Control c in panel.Controls)
            {
                string textH = c.Top.ToString() + "*" + c.Left.ToString();
                if (textH == linename)
                {
                    panel.Controls.Remove(c);
                }
            }
        }

        /// <summary>
        /// Only line labels and code labels react. For a line, the converted size is shown and
        /// written to Name as "width*length". For a code label, the converted size is shown, but
        /// Name comes from the cross height and width boxes, and cboCode is set to the label's
        /// AccessibleName, which save stores as ztid.
        /// </summary>
        private void peL_SizeChanged(object sender, EventArgs e)
        {
            Label lb = (Label)sender;
            if (lb.Text == "line")
            {
                CurrentHeight = lb.Height; CurrentWidth = lb.Width;
                double[] htw = WidthAndHeight(2);
                txb_lineL.Text = Convert.ToSingle(htw[1]).ToString();
                txb_width.Text = Convert.ToSingle(htw[0]).ToString();
                lb.Name = txb_width.Text + "*" + txb_lineL.Text;
            }
            if (lb.Text == "llIIlllllIIllIIIIllllIIIIIIllllllllIIlllllIIllIIIIllllIIIIIIllllll")
            {
                CurrentHeight = lb.Height; CurrentWidth = lb.Width;
                double[] htw = WidthAndHeight(2);
                txb_lineL.Text = Convert.ToSingle(htw[1]).ToString();
                txb_width.Text = Convert.ToSingle(htw[0]).ToString();
                lb.Name = txb_crossH.Text + "*" + txb_crossW.Text;
                cboCode.SelectedItem = lb.AccessibleName;
            }

        }
        /// <summary>
        /// Does the same conversion as pbE_SizeChange but rounds to whole numbers and stores
        /// "length*width", the reverse of the picture box order. That is why newLocation and save
        /// read labels and picture boxes differently.
        /// </summary>
        private void lab_Y_SizeChanged(object sender, EventArgs e)
        {
            Label lan_name = (Label)sender;
            CurrentHeight = lan_name.Height; CurrentWidth = lan_name.Width;
            double[] htw = WidthAndHeight(2);
            txb_lineL.Text = Convert.ToInt32(htw[1]).ToString();
            txb_width.Text = Convert.ToInt32(htw[0]).ToString();
            lan_name.AccessibleDescription = txb_lineL.Text + "*" + txb_width.Text;

        }

        /// <summary>
        /// Runs once per printed page. With MidList holding 5 and 8, page one reads factureno for
        /// id 5, sets MID to 5, leaves [8] and requests another page. Page two takes 8 and sets
        /// HasMorePages to false, which ends the job.
        /// </summary>
        private void PrintD_PrintPage(object sender, PrintPageEventArgs e)
        {
            try
            {
                if (ClassAddControl.MidList.Count > 0)
                {
                    // Each page takes the first id off MidList and sets orderID and MID from
                    // that record; HasMorePages asks for the next page while ids remain.
                    SqlConnection con = new SqlConnection(ClassSQL.M_str_sqlcon);
                    SqlCommand SQLcmd1 = new SqlCommand("use drarolio select factureno from Mechanic where id = @id", con);
                    SQLcmd1.Parameters.AddWithValue("@id", Convert.ToString(ClassAddControl.MidList[0]));
                    con.Open();
                    // The scalar result is cast to string, so the id needs a matching Mechanic
                    // row; orderID and MID are shared through ClassAddControl.
                    ClassAddControl.orderID = (string)SQLcmd1.ExecuteScalar();
                    ClassAddControl.MID = Convert.ToInt32(ClassAddControl.MidList[0]);
                    ClassAddControl.MidList.RemoveAt(0);
                    e.HasMorePages = ClassAddControl.MidList.Count > 0;
                    con.Close();
                }
                else
                {
                    // With an empty list nothing is set on the page and HasMorePages keeps its
                    // default of false.
                    MessageBox.Show("空ID");
                    return;
                }

            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        //保存到数据库
        private void btn_save_Click(object sender, EventArgs e)
        {
            // The paper text may be empty. Otherwise it must split on '>' into two parts, and the
            // second part must split on '*' into two. For example "X>210*297" passes, while
            // "210*297" and "X>210" are refused.
            if (txb_zz.Text.Trim() != "")
            {
                if (txb_zz.Text.Split('>').Length != 2)
                {
                    MessageBox.Show("请选择正确的纸张");
                    return;
                }
                else
                {
                    if (txb_zz.Text.Split('>')[1].Split('*').Length != 2)
                    {
                        MessageBox.Show("请选择正确的纸张");
                        return;
                    }
                }
            }
            // If IsmbNameRight reports the name as taken, the user confirms the overwrite and
            // getMbid loads that template's id. A free name with mbid at 0 inserts a tb_mb row
            // first and then reads its id. A free name with mbid already set reuses that id. Every
            // statement in the transaction below is keyed by mbid.
            if (!IsmbNameRight())
            {
                DialogResult dlgresult = MessageBox.Show("模板[" + txb_mbName.Text.Trim() + "]已存在,是否更改并保存此模板？\r点击【是】修改此模板并保存,【否】则取消保存", "模板名已存在", MessageBoxButtons.YesNo);

                if (dlgresult == DialogResult.No)
                {
                    return;
                }
                getMbid();
            }
            //不存在的模板进行新建
            else if (mbid == 0)
            {
                //插入模板名称
                string sqladdmbname = "insert into tb_mb (mbname) values ('" + txb_mbName.Text.Trim().Replace("'", "''") + "')";
                Database.getsqlcom(sqladdmbname);
                //给combobox添加模板名称
                cmb_mb.Text = txb_mbName.Text.Trim();
                cmb_mb.Items.Add(txb_mbName.Text.Trim());
                getMbid();
            }

            // Every later statement shares one connection and one transaction, so the delete of
            // old items and all the updates and inserts commit or roll back together.
            if (txb_mbName.Text.Trim() != "")
            {
                SqlConnection conn = new SqlConnection(XMLRead.SQLconn_str);
                conn.Open();
                SqlTransaction sqltrans = conn.BeginTransaction();
                SqlCommand sqlcmd = new SqlCommand();
                sqlcmd.Connection = conn;
                sqlcmd.Transaction = sqltrans;
                try
                {
                    string sqldelete = "delete from tb_xmys where mbid='" + mbid + "'"; //每次都先删除原来的 再添加新模板
                    sqlcmd.CommandText = sqldelete;
                    sqlcmd.ExecuteNonQuery();

                    // zzid is looked up by the whole paper text, so it must equal tb_paper.zzname
                    // exactly; with no match the subquery yields NULL and zzid becomes NULL.
                    string sql_update_zzid = "update tb_mb set zzid=(select top 1 zzid from tb_paper where zzname=@zzname) where MBID='" + mbid + "' ";
                    sqlcmd.CommandText = sql_update_zzid;
                    // The same SqlCommand is reused for every statement, so parameters are cleared
                    // before each new command text.
                    sqlcmd.Parameters.Clear();
                    sqlcmd.Parameters.AddWithValue("@zzname", txb_zz.Text.Trim());
                    sqlcmd.ExecuteNonQuery();
                    string sql_price = "update tb_mb set pricelx=@pricelx where MBID='" + mbid + "'"; //价格类型
                    sqlcmd.CommandText = sql_price;
                    sqlcmd.Parameters.Clear();
                    sqlcmd.Parameters.AddWithValue("@pricelx", cmb_price.SelectedItem.ToString());
                    sqlcmd.ExecuteNonQuery();
                    //
                    int PrintCross = 0;
                    if (ckb_cross.Checked == true)
                    {
                        PrintCross = 1;
                    }
                    int blsize = 0;
                    if (ckbCard.Checked == true)
                    {
                        blsize = 1;
                    }

                    //年份出现的模式
                    int Lastyear = 10;
                    if (rdbN.Checked == true)
                    {
                        Lastyear = 20;
                    }
                    if (rdbMaxYear.Checked == true)
                    {
                        Lastyear = Lastyear + 1;
                    }
                    if (rdbMinYear.Checked == true)
                    {
                        Lastyear = Lastyear + 2;
                    }
                    if (rdbEvery.Checked == true)
                    {
                        Lastyear = Lastyear + 3;
                    }

                    //product Set
                    int productset = 0;
                    // The combo index is stored as it is, except index 2, where the digit 2 is put
                    // in front of the number box, e.g. NumProNum at 3 gives 23.
                    productset = cmbProductSet.SelectedIndex;
                    if (productset == 2) //编辑排产
                    {
                        productset = Convert.ToInt32("2" + NumProNum.Value);
                    }

                    int PrintDirection = 0;
                    if (ckbPrintDirection.Checked == true)
                    {
                        PrintDirection = 1;
                    }
                    //发车时间模式
                    int StimeMode = 0;
                    if (chkSendTime.Checked == true)
                        StimeMode = 1;

                    //打印齿轮打印的个数
                    string sql_updata = "update tb_mb set PrintCross='" + PrintCross + "',mblx='" + blsize + "',howmanytoothkind=" + numericUpDown1.Value +
                        " ,LastYearKind=" + Lastyear + ",ProductSet=" + productset + ",PrintDirection=" + PrintDirection
                        + ",sendtimeStyle=" + StimeMode + ",mbname=@mbname where mbid='" + mbid + "'"; //打叉
                    // Flags, LastYearKind and ProductSet are written as literals and only the
                    // template name is a parameter, so a renamed template gets its new mbname
                    // here.
                    sqlcmd.CommandText = sql_updata;
                    sqlcmd.Parameters.Clear();
                    sqlcmd.Parameters.AddWithValue("@mbname", txb_mbName.Text.Trim());
                    sqlcmd.ExecuteNonQuery();
                    //行间距  
                    string sql_rowpointch = "update tb_mb set rowpicth='" + Convert.ToSingle((cmb_rowpitch.SelectedItem.ToString())) + "' where mbid='" + mbid + "'"; //行间距
                    sqlcmd.CommandText = sql_rowpointch;
                    sqlcmd.Parameters.Clear();
                    sqlcmd.ExecuteNonQuery();

                    // Each design control becomes one tb_xmys row, and xmid marks its kind: 0 for
                    // a line, -2 for a code label, 1 for a picture box, -1 for custom text, and
                    // otherwise the label's numeric Name.
                    foreach (Control c in panel.Controls)
                    {
                        // Tag gives x and y; Name's second part is stored as height and its first
                        // as width, following the "width*length" order written by peL_SizeChanged.
                        if (c.Text == "line")
                        {
                            string[] namehw = c.Name.Split(Convert.ToChar('*'));
                            string[] zbtag = c.Tag.ToString().Split(Convert.ToChar('*'));

                            string tableName = "tb_xmys";
                            string fuhe = "(xmid,x,y,mbid,xmsizeh,xmsizew) values ";
                            fuhe = fuhe + "('0','" + Convert.ToInt32(zbtag[0]) + "','" + Convert.ToInt32(zbtag[1]) + "'," +
                                "'" + mbid + "','" + Convert.ToSingle(namehw[1]) + "','" + Convert.ToSingle(namehw[0]) + "')";

                            sqlcmd.CommandText = insert(tableName, fuhe);
                            sqlcmd.Parameters.Clear();
                            sqlcmd.ExecuteNonQuery();
                        }
                        else if (c.Text == "llIIlllllIIllIIIIllllIIIIIIllllllllIIlllllIIllIIIIllllIIIIIIllllll") //条形码和二维码
                        {
                            // Name's parts are rounded to whole numbers before storing, and ztid
                            // holds AccessibleName instead of a font, or empty text when it is
                            // null.
                            string[] namehw = c.Name.Split(Convert.ToChar('*'));
                            string[] zbtag = c.Tag.ToString().Split(Convert.ToChar('*'));
                            string astext = c.AccessibleName; //存储AccessibleName=1为条形码 0位二维码
                            string tableName = "tb_xmys";

                            //0:二维码 1:条形码
                            string fuhe = " (xmid,x,y,mbid,xmsizeh,xmsizew,ztid) values ";
                            fuhe = fuhe + " ('-2','" + Convert.ToInt32(zbtag[0]) + "','" + Convert.ToInt32(zbtag[1]) + "','" + mbid + "'," +
                                " '" + Convert.ToInt32(Convert.ToSingle(namehw[1])) + "','" + Convert.ToInt32(Convert.ToSingle(namehw[0])) + "',@ztid)";
                            sqlcmd.CommandText = insert(tableName, fuhe);
                            sqlcmd.Parameters.Clear();
                            sqlcmd.Parameters.AddWithValue("@ztid", astext ?? "");
                            sqlcmd.ExecuteNonQuery();
                        }
                        else if (c.GetType().Name == "Label" && c.Visible && c.Text != "")
                        {
                            int isbold = 0; int isunder = 0;

                            // Styles are compared exactly, so a font with any other flag, such as
                            // Italic, leaves both bold and underline at 0.
                            if (c.Font.Style == (FontStyle.Bold | FontStyle.Underline))
                            { isbold = 1; isunder = 1; }
                            if (c.Font.Style == FontStyle.Bold)
                            { isbold = 1; isunder = 0; }
                            if (c.Font.Style == FontStyle.Underline)
                            { isbold = 0; isunder = 1; }
                            if (c.Font.Style == FontStyle.Regular)
                            { isbold = 0; isunder = 0; }

                            string[] sizehw = c.AccessibleDescription.Split(Convert.ToChar('*'));
                            string[] zbtag = c.Tag.ToString().Split(Convert.ToChar('*'));

                            string tableName = "tb_xmys"; int xmid = 0; string strOtherTxt = "";

                            // Name must parse as a number. 100000 or more marks custom text, saved
                            // with the label's text; smaller values are the item id.
                            if (Convert.ToInt32(c.Name) >= 100000)
                            {
                                xmid = -1; //是自定义文字
                                strOtherTxt = c.Text.Trim();
                            }
                            else
                            {
                                xmid = Convert.ToInt32(c.Name);
                                if (xmid == 66) //二维码 尺寸版本
                                {
                                    strOtherTxt = "";
                                    //赋值
                                    if (cboVersion.SelectedItem.ToString() != "")
                                    {
                                        version = Convert.ToInt16(cboVersion.SelectedItem.ToString());
                                    }
                                    if (cboSize.SelectedItem.ToString() != "")
                                    {
                                        ERsize = Convert.ToInt16(cboSize.SelectedItem.ToString());
                                    }

                                    // For item 66 the size columns hold the chosen version and
                                    // size, not the measured size; an empty selection keeps the
                                    // earlier version and ERsize values.
                                    sizehw[0] = version.ToString();
                                    sizehw[1] = ERsize.ToString();
                                }
                                else if (xmid == 153)//条形码
                                {
                                    strOtherTxt = "";
                                }
                                else
                                {
                                    // Other items keep their extra text in AccessibleName.
                                    strOtherTxt = c.AccessibleName;
                                }
                            }
                            //图文合一的 文字
                            int issetnewline = 0;
                            string newlinetxt = "";
                            // AccessibleDefaultActionDescription needs at least two characters.
                            // The first flags a new line, and the second says whether the rest is
                            // extra text. For example "11xyz" gives isnewline 1 and timeLX "xyz",
                            // and "01xyz" gives isnewline 0 and timeLX "xyz".
                            if (c.AccessibleDefaultActionDescription.Substring(0, 1) == "1")
                            {
                                issetnewline = 1;
                            }
                            if (c.AccessibleDefaultActionDescription.Substring(1, 1) == "1")
                            {
                                newlinetxt = c.AccessibleDefaultActionDescription.Substring(2);
                            }

                            string fuhe = "(xmid,ztid,size,underline,x,y,bold,mbid,xmsizeh,xmsizew,othername,isnewline,timeLX) values ";
                            // Font size is rounded to an int and the font family name goes into
                            // ztid; sizehw[0] goes to xmsizeh, matching the "length*width" order
                            // from lab_Y_SizeChanged.
                            fuhe = fuhe + "('" + xmid + "',@ztid,'" + Convert.ToInt32(c.Font.Size) + "'," +
                                "'" + isunder + "','" + Convert.ToInt32(zbtag[0]) + "','" + Convert.ToInt32(zbtag[1]) + "'," +
                                "'" + isbold + "','" + mbid + "','" + Convert.ToSingle(sizehw[0]) + "','" + Convert.ToSingle(sizehw[1]) + "'," +
                                "@othername,'" + issetnewline + "',@timeLX)";

                            sqlcmd.CommandText = insert(tableName, fuhe);
                            sqlcmd.Parameters.Clear();
                            sqlcmd.Parameters.AddWithValue("@ztid", c.Font.FontFamily.Name);
                            sqlcmd.Parameters.AddWithValue("@othername", strOtherTxt ?? "");
                            sqlcmd.Parameters.AddWithValue("@timeLX", newlinetxt ?? "");
                            sqlcmd.ExecuteNonQuery();
                        }
                        else if (c.GetType().Name == "PictureBox")
                        {
                            // Picture boxes hold "width*length", so the second part is stored as
                            // xmsizeh; othername comes from AccessibleDefaultActionDescription, or
                            // is empty when that is null.
                            string[] sizehw = c.AccessibleDescription.Split(Convert.ToChar('*'));
                            string[] zbtag = c.Tag.ToString().Split(Convert.ToChar('*'));

                            string tableName = "tb_xmys";

                            string tuxiangname = "";
                            if (c.AccessibleDefaultActionDescription != null) { tuxiangname = c.AccessibleDefaultActionDescription.ToString(); }

                            string fuhe = " (xmid,x,y,xmsizeh,xmsizew,mbid,othername) values ";
                            fuhe = fuhe + "('1','" + Convert.ToInt32(zbtag[0]) + "','" + Convert.ToInt32(zbtag[1]) + "'," +
                                "'" + Convert.ToSingle(sizehw[1]) + "','" + Convert.ToSingle(sizehw[0]) + "'," +
                                "'" + mbid + "',@othername)"; //矩形

                            sqlcmd.CommandText = insert(tableName, fuhe);
                            sqlcmd.Parameters.Clear();
                            sqlcmd.Parameters.AddWithValue("@othername", tuxiangname);
                            sqlcmd.ExecuteNonQuery();
                        }

                        // ImageIcon is rewritten once for each non-line control, keyed by mbname
                        // rather than mbid. It is loaded from the file at filename when panel has
                        // a background image and set to NULL otherwise. A panel holding only lines
                        // leaves ImageIcon untouched.
                        if (c.Text != "line")
                        {
                            if (panel.BackgroundImage != null)
                            {
                                byte[] buffer = File.ReadAllBytes(filename);
                                sqlcmd.CommandText = "update tb_mb set ImageIcon = @ImageList  where mbname=@mbname";
                                sqlcmd.Parameters.Clear();
                                sqlcmd.Parameters.Add(new SqlParameter("@ImageList", buffer));
                                sqlcmd.Parameters.AddWithValue("@mbname", txb_mbName.Text.Trim());
                                sqlcmd.ExecuteNonQuery();
                            }
                            //没有背景图则删掉
                            else
                            {
                                sqlcmd.CommandText = "update tb_mb set ImageIcon=null  where mbname=@mbname";
                                sqlcmd.Parameters.Clear();
                                sqlcmd.Parameters.AddWithValue("@mbname", txb_mbName.Text.Trim());
                                sqlcmd.ExecuteNonQuery();
                            }
                        }
                    }

                    // After commit the form is cleared and mbid reset to 0, so the next save
                    // creates a template unless the name matches an existing one; cmb_mb is then
                    // refilled from tb_mb.
                    sqltrans.Commit();
                    MessageBox.Show("保存成功", "提示");
                    cmd_zz.SelectedIndex = -1;
                    cmb_mb.SelectedIndex = -1;
                    txb_zz.Text = "";
                    txb_mbName.Text = "";
                    mbid = 0;
                    Database.cmbAdd(cmb_mb, "tb_mb", 1);
                }
                catch (SqlException ex)
                {
                    // A SqlException at any step undoes the whole batch, and the connection is
                    // closed in finally either way.
                    sqltrans.Rollback();
                    MessageBox.Show(ex.Message);
                }
                finally
                {
                    conn.Close();
                }
            }
            else
            {
                MessageBox.Show("请输入模板名称！");
            }
        }
        #endregion
    }
}
