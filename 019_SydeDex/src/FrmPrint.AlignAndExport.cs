/*
 * Handles part of the print-template designer: dragging the margin buttons across the canvas and
 * showing the distance in mm as a tooltip, and aligning or resizing the labels the user has
 * clicked into the shared More list. It also copies labels and moves templates to and from text
 * files. ExportTemplate writes the paper name, "////", one pipe-separated template line, "////",
 * then one ten-field line per tb_xmys element. ImportTemplate reads that layout back, creating
 * paper and template rows through insertZZ and insertmb and inserting elements under the new
 * template id. DTtoTXT and UPdateTBxm stage tb_xm through tb_xm.txt, and UPdateTBxm expects the
 * row count DTtoTXT returns.
 */
using System;
using System.IO;
using System.Drawing;
using System.Data;
using System.Data.SqlClient;
using System.ComponentModel;
using System.Windows.Forms;
using System.Collections.Generic;

namespace SydeDex
{
    public partial class FrmPrint : System.Windows.Forms.Form
    {
        /// <summary>
        /// cmb_timeLX_SelectedIndexChanged tags a canvas control only while this is nonzero.
        /// </summary>
        private static int label_name_selected = 0; //判断是否选择了项目
        /// <summary>
        /// Static, so it is shared by every FrmPrint instance. btnDEL_Click, ExportTemplate and
        /// saveFileDialog1_FileOk call getMbid before reading it, and saveFileDialog1_FileOk treats
        /// 0 as "no saved template". ImportTemplate declares a local of the same name, so an import
        /// leaves this field unchanged.
        /// </summary>
        private static int mbid = 0;// 模板 ID
        private static int Justification = 0;
        private static float ScreenW = 0;
        private static float ScreenH = 0;
        /// <summary>
        /// pl_sz_MouseMove, AlignSelected, the copy handler and the background handlers all
        /// measure, search or paint this panel.
        /// </summary>
        private System.Windows.Forms.Panel panel = new Panel();//画布，每个窗体一个（关闭窗体时随之释放）
        /// <summary>
        /// pl_sz_MouseMove stores here the pixel distance from the dragged button to the nearer
        /// panel edge, with the height forced to 0, just before it calls WidthAndHeight(2).
        /// </summary>
        public static float CurrentHeight = 0; //设置按钮的 高度 和宽度
        public static float CurrentWidth = 0;
        public static double MagnificationRatio = 1;//默认像素
        public static System.Windows.Forms.PictureBox PreviewBox = new PictureBox();

        private static System.Windows.Forms.Label TemplateLabel = new Label();
        /// <summary>
        /// 复制ToolStripMenuItem_Click copies the label whose "Top*Left" string equals this value;
        /// for example, a label at Top 30, Left 120 matches "30*120".
        /// </summary>
        private static String linename = "";

        #region 打印文件设置界面
        /// <summary>
        /// 删除模板
        /// </summary>
        private void btnDEL_Click(object sender, EventArgs e)
        {
            try
            {
                // A blank or whitespace-only name does nothing and shows no prompt.
                if (txb_mbName.Text.Trim() != "")
                {
                    getMbid();//查询模板 ID
                    DialogResult dr = System.Windows.Forms.MessageBox.Show("是否确定删除？", "提示", System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Information);
                    if (dr == DialogResult.OK)
                    {
                        // The template row and all its element rows in tb_xmys are removed by the
                        // same mbid. The combo is then refilled from tb_mb and reset to its first
                        // entry.
                        String sqlstr = "delete from tb_mb where mbid='" + mbid + "'";
                        Database.getsqlcom(sqlstr);
                        sqlstr = "delete from tb_xmys where mbid='" + mbid + "'";
                        Database.getsqlcom(sqlstr);
                        Database.cmbAdd(cmb_mb, "tb_mb", 1);
                        cmb_mb.SelectedIndex = 0;
                    }
                }
            }
            catch (Exception)
            {
                // This runs, for example, when deleting the last template leaves cmb_mb empty, so
                // that SelectedIndex = 0 throws. The form is then reset to an empty template
                // state.
                cmb_mb.Items.Clear();
                pl_sz.Controls.Clear();
                 txb_mbName.Text = "";
            }
        }
       

        /// <summary>
        /// 左侧设置按钮拖动
        /// </summary>
        private void btnLeft_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            // btn remembers which margin button is being dragged. pl_sz_MouseMove is attached only
            // while the button is pressed and is detached in btnLeft_MouseUp, so each press adds
            // one handler and each release removes one.
            btn = (Button)sender;
            btnLeft.MouseMove += new System.Windows.Forms.MouseEventHandler(this.pl_sz_MouseMove);

        }

        /// <summary>
        ///  左侧按钮按下鼠标并移动
        /// </summary>
        private void btnLeft_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
        {
           
        }
        /// <summary>
        ///   左侧按钮 按下鼠标并且移动
        /// </summary>
        private void pl_sz_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
        {
      
            // The button moves only with the left button held and only while X stays in [0,
            // panel.Width - 8).
            if (e.Button == System.Windows.Forms.MouseButtons.Left && e.X >= 0 && e.X < (panel.Width-8))
            {
                btn.Top = 0;
                btn.Left = e.X;
                // The distance is taken from the nearer edge. With a 400 px panel, X = 100 gives
                // CurrentWidth 108, and X = 300 gives 400 - 300 - 8 = 92.
                if (e.X <= panel.Width / 2)
                {
                    CurrentHeight = 0;
                    CurrentWidth = e.X + 8;
                }
                else
                {
                    CurrentHeight = 0;
                    CurrentWidth = panel.Width - e.X - 8;
                }
                //根据像素点计算真实距离
                double[] whdistance = WidthAndHeight(2);

                // Convert.ToInt32 rounds half to even, so 12.5 shows as "12mm" and 13.5 as "14mm".
                toolTip1.SetToolTip(btn, Convert.ToString(Convert.ToInt32(whdistance[0]))+"mm");
            }
        }
        /// <summary>
        ///  左侧按钮 鼠标弹起
        /// </summary>
        private void btnLeft_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
        {
   
            this.btnLeft.MouseMove -= new System.Windows.Forms.MouseEventHandler(pl_sz_MouseMove);

        }


        /// <summary>
        ///   更新更改的文件
        /// </summary>
        public int DTtoTXT(System.Data.DataTable dt)
        {
           
            // Rebuilds tb_xm.txt in the working directory with one line per row, in the form
            // XMID|XMNAME|XMdata|Lxid|xmNUM. The returned row count is the count UPdateTBxm reads
            // back.
            FileInfo DFT;
            if (System.IO.File.Exists(@"tb_xm.txt"))
            {
                DFT = new FileInfo(@"tb_xm.txt");
                DFT.Delete();

            }
            // The file is first created empty and then opened for append, so the writer always
            // starts from a zero-length file.
            FileStream fsDFT = new FileStream(@"tb_xm.txt", FileMode.Create);
            fsDFT.Close();
            StreamWriter writer = new StreamWriter(@"tb_xm.txt", true);
            if (dt != null)
                for (int index = 0; index < dt.Rows.Count; index++)
                {
                    String txtstr = Convert.ToString(dt.Rows[index]["XMID"]);

                    txtstr = txtstr + "|" + Convert.ToString(dt.Rows[index]["XMNAME"]);
                    txtstr = txtstr + "|" + Convert.ToString(dt.Rows[index]["XMdata"]);
                    txtstr = txtstr + "|" + Convert.ToString(dt.Rows[index]["Lxid"]);
                    txtstr = txtstr + "|" + Convert.ToString(dt.Rows[index]["xmNUM"]);
                    writer.WriteLine(txtstr);
                }
            writer.Close();
            return dt.Rows.Count;
        }
        

        /// <summary>
        ///  更新项目明细
        /// <param name="count">需要更新的行数</param>
        /// </summary>
       public void UPdateTBxm(int count)
        {
            
            // If tb_xm.txt is absent, nothing is deleted or inserted.
            if (System.IO.File.Exists(@"tb_xm.txt"))
            {
                // All rows are removed before any insert, in one transaction on the shared
                // connection: a line that fails rolls the delete back and tb_xm keeps its rows.
                Database.con_open();
                Database.getsqlcom("begin transaction");
                StreamReader sr = new StreamReader(@"tb_xm.txt");
                try
                {
                    string stsql = "delete from tb_xm";
                    Database.getsqlcom(stsql);
                    int i = 0;
                    // Exactly count lines are read. If the file holds fewer, ReadLine returns
                    // null, Split throws, and the catch rolls back the delete as well.
                    for (i = 0; i < count; i++)
                    {
                        //再读入一个item并取得id与描述
                        String TxtName;
                        TxtName = sr.ReadLine();
                        String[] name = TxtName.Split('|');

                         stsql = "insert into tb_xm (xmid,xmname,xmdata,lxid,xmnum) values ";
                        // Fields 0, 3 and 4 go through Convert.ToInt32, so a non-numeric value
                        // throws and triggers the rollback. Fields 1 and 2 are quoted through
                        // SqlText.
                        stsql += " ('" + (Convert.ToInt32(name[0])) + "','" + SqlText(name[1]) + "','" + SqlText(name[2]) + "','" + Convert.ToInt32(name[3]) + "','" + Convert.ToInt32(name[4]) + "')";

                        Database.getsqlcom(stsql);
                    }
                    Database.getsqlcom("commit transaction");
                }
                catch
                {
                    Database.getsqlcom("rollback transaction");
                    throw;
                }
                finally
                {
                    sr.Close();
                    Database.con_close();
                }
                // The staging file is removed only after a commit. On failure the exception is
                // rethrown before this point, so the file stays on disk.
                FileInfo DFT = new FileInfo(@"tb_xm.txt");
                DFT.Delete();
            }
        }

        /// <summary>
        ///  转义 SQL 字符串中的单引号
        /// </summary>
        private static string SqlText(string value)
        {
            // Doubling quotes keeps the value inside its SQL literal; for example, O'Neil becomes
            // O''Neil. A null becomes an empty string.
            return value == null ? "" : value.Replace("'", "''");
        }


        /// <summary>
        ///  右侧按钮 按下鼠标移动(未按下)
        /// </summary>
        private void btnRight_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            // This only records the sender; no movement happens until MouseDown attaches
            // pl_sz_MouseMove.
            btn = (Button)sender;
        }
        /// <summary>
        ///  右侧按钮 按下鼠标移动(已按下)
        /// </summary>
        private void btnRight_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            // Mirrors btnLeft_MouseDown: pl_sz_MouseMove runs only between this press and
            // btnRight_MouseUp.
            btn = (Button)sender;
            btnRight.MouseMove += new System.Windows.Forms.MouseEventHandler(pl_sz_MouseMove);
        }

        /// <summary>
        ///  右侧按钮 鼠标弹起
        /// </summary>
        private void btnRight_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            this.btnRight.MouseMove -= new System.Windows.Forms.MouseEventHandler(pl_sz_MouseMove);

        }
        //  字体 左 中 右  对齐
        private void AlignSelected(int x, int l)
        {
            // The mode l selects the change: 0 sets left edges to x, 1 centres each control in the
            // panel, 2 sets right edges to x, 3 sets tops to x, 4 sets height to x, and 5 sets
            // width to x.
            foreach (Control hc in More)
            {
                if (l == 0)
                {
                    hc.Left = x;
                }
                if (l == 1)
                {
                    hc.Left = (panel.Width - hc.Width) / 2;
                }
                // Right alignment skips any control wider than x. With x = 200, an 80 px control
                // gets Left 120, while a 250 px control is not moved.
                if (l == 2 && x >= hc.Width)
                {
                    hc.Left = x - hc.Width;
                }
                if (l == 3)
                {
                    hc.Top = x;
                }

                if (l == 4)
                {
                    hc.Size = new System.Drawing.Size(hc.Size.Width, x);
                }
                if (l == 5)
                {
                    hc.Size = new System.Drawing.Size(x, hc.Size.Height);
                }
                // xytag is called on every selected control after it moves or resizes, including
                // controls that mode 2 skipped.
                xytag(hc);
            }
            // Restore walks More, so it must run before More.Clear; the clear ends the selection
            // after every alignment.
            Restore();
            More.Clear();
            toolTip1.SetToolTip(panel, "");

        }

        private void lab_Y_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            switch (e.KeyCode)
            {
               
            }
        }

        private void pl_sz_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
        {
         

        }

        /// <summary>
        ///  文字 标签左键的响应
        /// </summary>
        private void lab_Y_MouseClick(object sender, System.Windows.Forms.MouseEventArgs e)
        {

            // Selection only works while Open is true; txt_WT_KeyUp turns it off when Shift is
            // released.
            if (Open)
            {
                int k = 0;
               
                Label hc = (Label)sender;
                // Clicks toggle selection: addList returns 1 and removes the label if it was
                // already selected. Otherwise the label is added and highlighted.
                k = addList(hc);
                if (k != 1)
                {
                    More.Add(hc);
                    hc.BackColor = Color.LightBlue ;
                }
                if (More != null)
                {
                    toolTip1.SetToolTip(panel, "已选中"+More.Count.ToString());
                }
            }
        }
        //全局的集合中加入某个控件
        private int addList(Control HC)
        {
            // The method returns right after Remove, so the foreach never advances over the
            // modified list, which would throw.
            foreach (Control hc in More)
            {
                if (hc == HC)
                {

                    More.Remove(hc);
                    return 1;
                }
            }
            return 0;
        }



        private void txt_WT_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            if (e.KeyCode == Keys.ShiftKey)
            {
                Open = false;
            }
        }

     

        private void 左对齐ZToolStripMenuItem_Click(object sender, System.EventArgs e)
        {

        }

        private void 居中XToolStripMenuItem_Click(object sender, System.EventArgs e)
        {

        }

        private void 右对齐CToolStripMenuItem_Click(object sender, System.EventArgs e)
        {

        }

        private void 水平对齐QToolStripMenuItem_Click(object sender, System.EventArgs e)
        {

        }

     
        #endregion

        
        /// <summary>
        ///  单击后恢复颜色
        /// </summary>
        private void Restore()
        {
            foreach (Control hc in More)
            {
                // Colour is restored from AccessibleName. Controls whose name matches none of
                // these cases keep the selection colour.
                switch (hc.AccessibleName)
                {
                    case "自定义":
                        hc.BackColor = Color.Yellow;
                        break;
                    case "线条":
                        hc.BackColor = Color.Black;
                        break;
                    case "二维码":
                        hc.BackColor = Color.Transparent;
                        break;
                    case "元素":
                        hc.BackColor = Color.Transparent;
                        break;
                    case "矩形":
                        hc.BackColor = Color.Transparent;
                        break;
                    case "条形码":
                        hc.BackColor = Color.Transparent;
                        break;
                 
                }
            }
        }

        private void linklab_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
        {
        }

        private void LinklbMB_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
        {
            
        }

        /// <summary>
        /// Every reader opened through Database.gettable in this file is passed here, which also
        /// closes the shared connection before the next query.
        /// </summary>
        private void clos(SqlDataReader sdr)
        {
            sdr.Close();        //关闭 sdr
            sdr.Dispose();
            Database.con_close();  //关闭 cn
        }
        /// <summary>
        /// 将模板导入txt中
        /// </summary>
        /// <param name="filename">文件名称</param>
        public void ExportTemplate(string filename)
        {
            // Any existing file is replaced. ImportTemplate parses the same line layout, with
            // "////" as the section separator.
            FileInfo DFT;
            if (System.IO.File.Exists(filename))
            {
                DFT = new FileInfo(filename);
                DFT.Delete();
            }
            FileStream fsDFT = new FileStream(filename, FileMode.Create);
            fsDFT.Close();
            StreamWriter writer = new StreamWriter(filename, true);

            // On import, this line goes to insertZZ. For a paper not yet in tb_paper, it must
            // contain '>' followed by height*width.
            string zzname = txb_zz.Text.Trim();
            writer.WriteLine(zzname);

            writer.WriteLine("////");
            string mbname = txb_mbName.Text.Trim();

            // isnull turns a missing mblx or howmanytoothkind into 0, so the line always carries
            // the seven fields that insertmb indexes.
            SqlDataReader dr = Database.gettable("select mbname,printcross,rowpicth,timelx,pricelx,isnull(mblx,0) mblx ,isnull(howmanytoothkind,0) howmanytoothkind from tb_mb where mbname='" + SqlText(mbname) + "'");
            if (dr.HasRows)
            {
                dr.Read();
                mbname = Convert.ToString(dr["mbname"]) + "|" + Convert.ToString(dr["printcross"]) + "|" + Convert.ToString(dr["rowpicth"]) + "|" + Convert.ToString(dr["timelx"]) + "|" + Convert.ToString(dr["pricelx"]);
                mbname = mbname + "|" + Convert.ToString(dr["mblx"]) + "|" + Convert.ToString(dr["howmanytoothkind"]);
            }
            clos(dr);

            // If no template row matched, this line holds only the trimmed name, so
            // saveFileDialog1_FileOk exports only a saved template.
            writer.WriteLine(mbname);

            writer.WriteLine("////");
            getMbid();
            System.Data.DataTable DTs = QueryTable("select xmid,ztid,size,underline,x,y,bold,xmsizeh,xmsizew,othername from tb_xmys where mbid='" + mbid + "'", "tb_xmys");
            if (DTs != null)
                for (int i = 0; i < DTs.Rows.Count; i++)
                {
                    string ulstr = "0", bstr = "0";
                    // Bit columns convert to "True" or "False" and are written as 1 or 0. Each
                    // line has ten fields, matching ImportTemplate's Length == 10 check.
                    if (Convert.ToString(DTs.Rows[i]["underline"]) == "True")
                    {
                        ulstr = "1";
                    }

                    if (Convert.ToString(DTs.Rows[i]["bold"]) == "True")
                    {
                        bstr = "1";
                    }

                    string strstr = Convert.ToString(DTs.Rows[i]["xmid"]);
                    strstr = strstr + "|" + Convert.ToString(DTs.Rows[i]["ztid"]) + "|" + Convert.ToString(DTs.Rows[i]["size"]) + "|" + ulstr + "|" + Convert.ToString(DTs.Rows[i]["x"]) + "|" + Convert.ToString(DTs.Rows[i]["y"]) + "|" + bstr;
                    strstr = strstr + "|" + Convert.ToString(DTs.Rows[i]["xmsizeh"]) + "|" + Convert.ToString(DTs.Rows[i]["xmsizew"]) + "|" + Convert.ToString(DTs.Rows[i]["othername"]);

                    writer.WriteLine(strstr);
                }
            writer.Close();
        }

        private void linkLDT_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
        {
            
        }

        private void saveFileDialog1_FileOk(object sender, System.ComponentModel.CancelEventArgs e)
        {
            String filename = saveFileDialog1.FileName;
            // Nothing is exported without a template name, nor for a name with no saved template:
            // its template line would hold only the name, which the import cannot read.
            if (this.txb_mbName.Text != "")
            {
                getMbid();
                if (mbid == 0)
                {
                    MessageBox.Show("请先保存模板！");
                    return;
                }
                ExportTemplate(filename);
            }
        }
        private DataTable QueryTable(string sqlstr, string tb_name)
        {
            DataTable SetTable = new DataTable(tb_name);
            // Fill opens the connection if it is closed and closes it again afterwards, so this
            // works without con_open. Note that it uses ClassSQL.getcon, not the Database helper.
            SqlDataAdapter sa = new SqlDataAdapter(sqlstr, ClassSQL.getcon());
            SetTable.Clear();
            sa.Fill(SetTable);
            return SetTable;
        }
      

        private void openFileDialog1_FileOk(object sender, System.ComponentModel.CancelEventArgs e)
        {
            String filename = openFileDialog1.FileName;
            if (openFileDialog1.FileName != "")
            {
                ImportTemplate(filename);
            }
            // After an import the form closes, and the imported template appears only when the
            // designer is opened again.
            System.Windows.Forms.MessageBox.Show("导入成功，请重新进入窗体");
            this.Close();

        }

        public void ImportTemplate(string filename)
        {
            // The first non-separator line is the paper, the second is the template, and every
            // later one is an element. Lines equal to "////" are skipped wherever they occur.
            bool first = true;//第一行
            bool second = true;//第二行
            if (System.IO.File.Exists(filename))
            {

                StreamReader SR = new StreamReader(filename);
                int zzid = 0;
                int mbid = 0;
                while (!SR.EndOfStream)
                {

                    string s = SR.ReadLine();
                    if (first && s != "////")
                    {
                        zzid = insertZZ(s);
                        first = false;
                    }
                    else if (second && s != "////")
                    {
                        mbid = insertmb(s, zzid);
                        second = false;
                    }
                    else if (s != "////")
                    {
                        string[] zz = s.Split('|');
                        // Lines without exactly ten fields are ignored. Blank size, underline and
                        // bold fields default to "0".
                        if (zz.Length == 10)
                        {
                            if (zz[2] == "")
                            {
                                zz[2] = "0";

                            }
                            if (zz[3] == "")
                            {
                                zz[3] = "0";
                            }
                            if (zz[6] == "")
                            {
                                zz[6] = "0";
                            }
                            string xmstr = "insert into tb_xmys (xmid,ztid,size,underline,x,y,bold,xmsizeh,xmsizew,othername,mbid) values ";
                            // Fields 0, 4 and 5 must parse as int, and fields 2, 7 and 8 as float.
                            // A bad value throws out of ImportTemplate, and elements inserted from
                            // earlier lines remain.
                            xmstr = xmstr + "('" + Convert.ToInt32(zz[0]) + "','" + SqlText(zz[1]) + "','" + Convert.ToSingle(zz[2]) + "','" + SqlText(zz[3]) + "',";
                            xmstr = xmstr + "'" + Convert.ToInt32(zz[4]) + "','" + Convert.ToInt32(zz[5]) + "','" + SqlText(zz[6]) + "','" + Convert.ToSingle(zz[7]) + "','" + Convert.ToSingle(zz[8]) + "','" + SqlText(zz[9]) + "','" + mbid + "')";

                            Database.getsqlcom(xmstr);
                        }
                    }


                }

                SR.Close();

            }
        }
        /// <summary>
        ///  插入纸张表
        /// </summary>
        private int insertZZ(string zzname)
        {
            // An existing paper with this exact name is reused, and only an unknown name is parsed
            // and inserted.
            string sqlstr = "select zzid from tb_paper where zzname='" + SqlText(zzname) + "'";
            int zzid = 0;
            //name[0]即纸张名称， name[1] 即纸张大小
            SqlDataReader dr = Database.gettable(sqlstr);
            if (dr.HasRows)
            {
                dr.Read();
                zzid = Convert.ToInt32(dr[0]);
                // The reader is closed in both branches before any further query, because it holds
                // the shared connection.
                clos(dr);
            }
            else
            {
                clos(dr);
                // For a name like "Card>54*90", name[1] is "54*90", which gives zsizeh 54 and
                // zsizew 90. A name without '>' or '*' throws here.
                string[] name = zzname.Split('>');
                string[] zz = name[1].Split('*');
                sqlstr = "insert into tb_paper (zsizew,zsizeh,zzname) values ('" + Convert.ToInt32(zz[1]) + "','" + Convert.ToInt32(zz[0]) + "','" + SqlText(zzname) + "')";
                Database.getsqlcom(sqlstr);
                // The method calls itself to read back the id of the row just inserted.
                return insertZZ(zzname);
            }
            return zzid;
        }


        private int insertmb(string mb, int zzid)
        {
            // This expects the seven-field template line written by ExportTemplate: name,
            // printcross, rowpicth, timelx, pricelx, mblx and howmanytoothkind.
            string[] name = mb.Split('|');//模板名称
          
            int r = 0;
            string sqlstr = "";
            r = ishavembid(name[0]);
            if (r == -1)
            {
                sqlstr = "insert into tb_mb (mbname,zzid,printcross,rowpicth,timelx,pricelx,mblx,howmanytoothkind) values ";
                // printcross is parsed as int and rowpicth as float; the remaining fields are
                // inserted as quoted text.
                sqlstr = sqlstr + "('" + SqlText(name[0]) + "','" + zzid + "','" + Convert.ToInt32(name[1]) + "','" + Convert.ToSingle(name[2]) + "','" + SqlText(name[3]) + "','" + SqlText(name[4]) + "'";
                sqlstr = sqlstr + ",'" + SqlText(name[5]) + "','" + SqlText(name[6]) + "')";
                Database.getsqlcom(sqlstr);
                return ishavembid(name[0]);
            }
            else
            {
                // A taken name is prefixed with "x_" and the method retries until the name is
                // unique. If "Card" and "x_Card" both exist, the import becomes "x_x_Card". mb is
                // prefixed too because the retry splits it again.
                name[0] = "x_" + name[0];
                mb = "x_" + mb;
                return insertmb(mb, zzid);
            }


        }
        private int ishavembid(string mbname)
        {
            String sqlstr = "select mbid from tb_mb where mbname='" + SqlText(mbname) + "'";
            SqlDataReader dr = Database.gettable(sqlstr);
            // Returns -1 when no template has that name; insertmb relies on this value.
            int r = -1;
            if (dr.HasRows)
            {
                dr.Read();
                r = Convert.ToInt32(dr[0]);
            }
            clos(dr);
            return r;

        }

        private void LinklbMB_LinkClicked_1(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
        {
        }
       

        private void 左对齐QToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            try
            {
                int x = 0;
                if (More != null && More.Count != 0)
                {
                    // The first control in More, meaning the earliest click still selected, is the
                    // reference for the left edge.
                    x = More[0].Left;
                    AlignSelected(x, 0);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message + " 报错发生在 左对齐QToolStripMenuItem_Click事件");
            }
        }

        private void 居中WToolStripMenuItem_Click(object sender, System.EventArgs e)
        {

            try
            {
                if (More != null && More.Count != 0)
                {
                   
                    // Centring ignores x and uses the panel width for each control.
                    AlignSelected(0, 1);
                }
            }
            catch (Exception ex)
            {

                MessageBox.Show(ex.Message + " 报错发生在 居中WToolStripMenuItem_Click事件");
            }
           
        }

        private void 右对齐EToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            try
            {
                int x = 0;
                if (More != null && More.Count != 0)
                {
                    // Right uses the reference control's Right edge, so each other control ends
                    // where the first one ends.
                    x = More[0].Right;
                    AlignSelected(x, 2);
                }
            }
            catch (Exception ex)
            {

                MessageBox.Show(ex.Message + " 报错发生在 右对齐EToolStripMenuItem_Click事件");
            }
        }

        private void 水平对齐RToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            try
            {
                int x = 0;
                if (More != null && More.Count != 0)
                {
                    // Tops are set to the first selected control's Top, which lines them up on one
                    // row.
                    x = More[0].Top;
                    AlignSelected(x, 3);
                }
            }
            catch (Exception ex)
            {

                MessageBox.Show(ex.Message + " 报错发生在 水平对齐RToolStripMenuItem_Click事件");
            }
        }

        private void 复制ToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            try
            {
                foreach (Control hc in panel.Controls)
                {
                    // Controls are matched by position rather than by name. Only the first match
                    // is considered, and only if it is a Label.
                    string name=hc.Top.ToString() +"*" + hc.Left.ToString();
                    if (name == linename)
                    {

                        if (hc.GetType().Name == "Label")
                        {
                           Label lab= CloneLabel((Label)hc);
                           // The copy is placed at (0, 10) rather than over the original.
                           lab.Location = new Point(0, 10);
                            panel.Controls.Add(lab); 
                            break;
                        }
                    }
                   
                }
            }
            catch (Exception ex)
            {

                MessageBox.Show(ex.Message + " 报错发生在 复制ToolStripMenuItem_Click事件");
            }          
        }
        //复制文本框
        public System.Windows.Forms.Label CloneLabel(Label pl)
        {
            // The clone copies text, size, colours, Tag, Name and the Accessible* fields, which
            // carry the element's type and settings. It is wired to the same mouse, size and
            // context-menu handlers as canvas labels, and the caller sets its Location.
            System.Windows.Forms.Label lab = new System.Windows.Forms.Label();
            lab.AccessibleDescription = pl.AccessibleDescription;
            lab.AccessibleName = pl.AccessibleName;
            lab.AccessibleDefaultActionDescription = pl.AccessibleDefaultActionDescription;
            lab.Size = pl.Size;
            lab.Text = pl.Text;
            lab.Tag = pl.Tag;
            lab.Name = pl.Name;
            lab.BorderStyle = pl.BorderStyle;
            lab.BackColor = pl.BackColor;

            lab.MouseClick += new MouseEventHandler(lab_Y_MouseClick);
            lab.MouseDown += new MouseEventHandler(peL_MouseDown);
            lab.MouseMove += new MouseEventHandler(peL_MouseMove);
            lab.SizeChanged += new EventHandler(peL_SizeChanged);
            lab.ContextMenuStrip = CMS_DEL;
            return lab;
        }

        private void labDR_Click(object sender, System.EventArgs e)
        {
            try
            {
                openFileDialog1.ShowDialog();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message + " 报错发生在labDR_Click事件");
            }
        }

        private void labDC_Click(object sender, System.EventArgs e)
        {
            try
            {
                saveFileDialog1.ShowDialog();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message + " 报错发生在labDC_Click事件");
            }
           
        }

        private void FrmPrint_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
        {

        }

        private void 同高DToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (More.Count != 0)
                {
                    // Every selected control takes the height of the first selected one.
                    int h = More[0].Size.Height;
                    AlignSelected(h, 4);
                }
            }
            catch (Exception ex)
            {

                MessageBox.Show(ex.Message + " 报错发生在同高DToolStripMenuItem_Click事件");
            }
        }

        private void 同宽FToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (More.Count != 0)
                {
                    // Every selected control takes the width of the first selected one.
                    int h = More[0].Size.Width;
                    AlignSelected(h, 5);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message + " 报错发生在同宽FToolStripMenuItem_Click事件");
            }
        }

        private void labHelp_Click(object sender, System.EventArgs e)
        {
            try
            {
                // This opens the document through its file association, resolved against the
                // working directory. A missing file or a missing application ends in the message
                // box.
                System.Diagnostics.Process.Start("单据打印设置说明书.doc");
            }
            catch (Exception ex)
            {

                MessageBox.Show(ex.Message + " 报错发生在labHelp_Click事件");
            }
        }

      

        private void ckbCard_Click(object sender, System.EventArgs e)
        {

        }

        private void cboVersion_MouseEnter(object sender, System.EventArgs e)
        {
            try
            {
                // As an example of the formula in the tooltip, size 4 and version 2 give an edge
                // length of 5*4+2 = 22 mm.
                toolTip1.SetToolTip(cboVersion, "假设二维码的边长为L,version 为 v, size 为 s,则三者关系为 L=5*s+v (单位为毫米)");
                toolTip1.AutoPopDelay = 5000;
            }
            catch (Exception ex)
            {

                MessageBox.Show(ex.Message + " 报错发生在cboVersion_MouseEnter事件");
            }
           
        }

        private DataTable IsUpdate()
        {
            DataTable dt = new DataTable("tb_xm");

            //获得本地数据 库中的项目名称
            try
            {
                // Compares the xmname of item 67 on the server from the UpdateServer setting with
                // the local copy. Only when they differ is the whole remote tb_xm loaded.
                string constr = Properties.Settings.Default.UpdateServer;
                SqlConnection con = new SqlConnection(constr);
                string str = "select xmname from tb_xm where xmid='67'";//获得驻场服务器的数据

                SqlCommand cmd = new SqlCommand(str);
                con.Open();

                cmd.Connection = con;
                String newxmname = (string)cmd.ExecuteScalar();
                String oldxmname = Database.GetFirst("select xmname from tb_xm where xmid='67'");//获得本地数据库中的数据
                //如果数据不一致则进行更新
                if (newxmname != oldxmname)
                {
                    SqlDataAdapter sad = new SqlDataAdapter(@"select * from tb_xm", con);
                    sad.Fill(dt);

                }
                con.Close();
                con.Dispose();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message + "|isupdate");

            }
            // When the names match or any error occurs, the returned table has no rows.
            return dt;
        }

        private void ckbCard_CheckedChanged(object sender, System.EventArgs e)
        {

        }

        private void cmbProductSet_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            try
            {
                // The product-count input is enabled only for the third entry (index 2).
                if (cmbProductSet.SelectedIndex != 2)
                    NumProNum.Enabled = false;
                else
                    NumProNum.Enabled = true;
            }
            catch (Exception ex)
            {

                MessageBox.Show(ex.Message + " 报错发生在cmbProductSet_SelectedIndexChanged事件");
            }
        }
        
        private void ckbPrintCross_CheckedChanged(object sender, System.EventArgs e)
        {

        }

        private void ckbPrintCross_Click(object sender, System.EventArgs e)
        {

        }

        private void IsCreatePK()
        {
            // The count is "1" when tb_mb already has a primary key, and nothing further is done.
            string str = @"select count(*) from [sysobjects] where xtype = 'pk' and parent_obj in (select [id] from [sysobjects] where [name] = 'tb_mb')";
            if (Database.GetFirst(str) == "1")
            {
                return;
            }
            // Without the p_print_pk procedure, a prompt is shown and nothing is executed.
            if (!IsSYNC("p_print_pk"))
            {
                MessageBox.Show("请同步数据库!\r点击“否”时 可能不能正常使用某些功能", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Information);
                return;
            }
            str = "dbo.p_print_pk";
            Database.getsqlcom(str);
        }

        private void IsIDENTITY()
        {
            // colstat = 1 marks an identity column on tb_mb; if one exists, no change is needed.
            string str = @"select colstat from syscolumns where id=object_id('tb_mb') and colstat=1";
            if (Database.GetFirst(str) == "1")
            {
                return;
            }
            // Unlike IsCreatePK, a missing procedure here ends the application.
            if (!IsSYNC("p_print_autoAndPk"))
            {
                MessageBox.Show("请同步数据库!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                Application.Exit();
                return;
            }
            str = "dbo.p_print_autoAndPk";
            Database.getsqlcom(str);
        }

        private bool IsSYNC(string PropertyName)
        {
            // Returns true only when exactly one stored procedure with this name exists.
            string str = @"select count(name) as co from sysobjects where id=object_id('" + PropertyName + "') and OBJECTPROPERTY(id, N'IsProcedure')=1";
            if (Database.GetFirst(str) == "1")
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// 目的去除保存时的 相同模板问题
        /// </summary>
        private bool IsmbNameRight()
        {
            // Returns true only when no template with the trimmed name exists yet.
            string sqlstr = @"select mbid from tb_mb where mbname ='" + SqlText(txb_mbName.Text.Trim()) + "'";
            if (Database.GetFirst(sqlstr).Trim() != "")
            {
                return false;
            }
            return true;

        }

        private void cmb_rowpitch_SelectedIndexChanged(object sender, System.EventArgs e)
        {

        }
       
        private void groupBox1_Enter(object sender, System.EventArgs e)
        {

        }

        private void cmb_timeLX_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // The first canvas control whose Text equals the item name gets "01" plus the
                // chosen item stored in AccessibleDefaultActionDescription, a field CloneLabel
                // copies.
                if (cmb_timeLX.SelectedItem != null && txb_XMname.Text != "" && label_name_selected != 0)
                {
                    foreach (Control hc in panel.Controls)
                    {
                        if (hc.Text == txb_XMname.Text)
                        {
                            hc.AccessibleDefaultActionDescription = "01" + this.cmb_timeLX.SelectedItem.ToString();
                            break;
                        }
                    }
                }
            }
            catch (SqlException ex)
            {
                MessageBox.Show(ex.Message + "  报错发生在 cmb_timeLX_SelectedIndexChanged 事件");
            }
        }

        private void companyitem_Click(object sender, EventArgs e)
        {

        }

        private void tsmiCode_Click(object sender, EventArgs e)
        {
            try
            {
                // frmCodeSet receives the static mbid. A null CodeName on the returned settings
                // means nothing was chosen, and the canvas is left as it was.
                frmCodeSet fcs = new frmCodeSet();
                fcs.MBid = mbid;
                fcs.ShowDialog();
                mc = fcs.mc;
                if (mc.CodeName == null)
                { return; }
                panel.Controls.Clear();
                DrawCodePic();

            }
            catch (SqlException ex)
            {

                MessageBox.Show(ex.Message + "  报错发生在 tsmiCode_Click 事件");
            }

        }

        private void DrawCodePic()
        {
            // Places xk copies of the code template in a grid with yk per row, using the
            // template's paper size, or 90×54 if none is found.
            if (mc.CodeName.ToString() == "") { return; }
            int xk = mc.MustCount;//每行放几个
            int yk = mc.OneRowNum;//每列放几个
            float rowpitch = mc.RowInterval;//设定行距
            float Colpitch = mc.ColInterval;//设定列距
            float zsizew = 90, zsizeh = 54;
            int h = 0, w = 0;
            SqlDataReader dr = Database.gettable(" select  ZSizeW,ZsizeH from tb_mb t join tb_paper p on t.ZZID=p.ZZid Where t.MBName='" + SqlText(mc.CodeName.ToString()) + "'");
            if (dr.HasRows)
            {
                dr.Read();
                zsizew = Convert.ToSingle(dr["ZSizeW"].ToString());
                zsizeh = Convert.ToSingle(dr["ZsizeH"].ToString());
            }
            clos(dr);
            const int cols = 13;
            if (xk != 0)
            {
                string[][] str = new string[xk][];
                for (int xy = 0; xy < xk; xy++)
                {
                    // The index maps to a row of xy / yk and a column of xy % yk. With yk = 2, xy
                    // = 3 gives row 1, column 1, and a top of 1*(54 + rowpitch) + UpMargin.
                    h = xy / yk;
                    w = xy % yk;
                    // Each row has 13 entries for addControlXM: index 4 is top, 5 is left, 7 is
                    // "pic", 8 and 9 are height and width, and 10 is the code name.
                    str[xy] = new string[cols];
                    str[xy][0] = Convert.ToString(1);
                    str[xy][1] = "null";
                    str[xy][2] = "null";
                    str[xy][3] = "null";
                    str[xy][4] = Convert.ToString(h * (zsizeh + rowpitch) + mc.UpMargin);
                    str[xy][5] = Convert.ToString(w * (zsizew + Colpitch) + mc.LeftMargin);
                    str[xy][6] = "null";
                    str[xy][7] = "pic";
                    str[xy][8] = zsizeh.ToString();
                    str[xy][9] = zsizew.ToString();
                    str[xy][10] = mc.CodeName.ToString();
                    str[xy][11] = "0";
                    str[xy][12] = "";
                }
                addControlXM(panel, xk, str);
            }
        }
         private void cmb_price_SelectedIndexChanged(object sender, EventArgs e)
        {

        }
         private void addBack(string filename)
         {
             //背景图
             panel.BackgroundImageLayout = ImageLayout.Stretch;
             // Image.FromFile throws for a missing or unreadable image, so the delete item is
             // enabled only after a load succeeds.
             panel.BackgroundImage = Image.FromFile(filename);
             if (panel.BackgroundImage != null)
             {
                 删除背景ToolStripMenuItem.Enabled = true;
             }
         }
         /// <summary>
         /// The parameter shadows the panel field; the menu handler passes the canvas itself.
         /// </summary>
         private void delBack(Control panel)
         {
             panel.BackgroundImage = null;
             删除背景ToolStripMenuItem.Enabled = false;
         }


         private void 导入背景ToolStripMenuItem_Click(object sender, EventArgs e)
         {
             openFileDialog2.ShowDialog();
         }

         private void 删除背景ToolStripMenuItem_Click(object sender, EventArgs e)
         {
             delBack(panel);
         }

         private void openFileDialog2_FileOk(object sender, CancelEventArgs e)
         {
             if (openFileDialog2.FileName != "")
             {
                 addBack(openFileDialog2.FileName);
             }
             // filename is stored even when the dialog returned an empty name.
             filename = openFileDialog2.FileName;
         }
    }
}
