/*
 * Tidies hospital price and customer data in one pass started by the init button. btnInit_Click
 * builds one SQL batch in strSql that removes duplicate PValue rows, links those rows to product
 * or PJ ids, and fills customer kinds, hospital types and area ids, then sends the batch at once.
 * changePrice follows: for each hospital/product pair that judge accepts, it writes lowest- and
 * highest-tier values into PValue, inserting the row when none exists. The methods share strSql,
 * dt and dt1, so each is rebuilt before use.
 */
using System;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Data;
using SydeDex;


namespace InitHospital
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// judge overwrites this, so changePrice rebuilds it after each judge call.
        /// </summary>
        string strSql = "";
        string strTemp = "";
        /// <summary>
        /// dt and dt1 are replaced by every query, including those in changePrice.
        /// </summary>
        DataTable dt = new DataTable();
        DataTable dt1 = new DataTable();
        ClassSQL CLsql = new ClassSQL();
        /// <summary>
        /// Kept from the last click that found rows; 1 before that.
        /// </summary>
        private int max = 1;

        public Form1()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Doubles single quotes for use inside a '...' SQL literal: a'b becomes a''b.
        /// </summary>
        private static string SqlText(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }

        /// <summary>
        /// 初始化按钮
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnInit_Click(object sender, EventArgs e)
        {
            try
            {
                // Same joins, filter and grouping as changePrice's query, so the row count equals
                // the number of pairs it walks.
                dt = CLsql.dt("select  p.ID  from HospitalPriceRange hp,Product p,Hospital h where p.Name=hp.PName and p.IsInvalid=0 and hp.hid=h.id group by Hid,PName,p.ID,p.type,p.price ");
                if (dt.Rows.Count > 0)
                {
                    // 5 pairs give max 10: the batch moves the bar to 5, and each pair judge
                    // accepts adds 1, reaching at most 10.
                    max = dt.Rows.Count * 2;
                }
                progressBar1.Visible = true;
                progressBar1.Maximum = max;
                progressBar1.Value = 0;
                // Keeps the lowest ID per HID/PName: rows 3, 7 and 9 of one pair give cc 3, so 7
                // and 9 are deleted.
                strSql = " delete pvalue  where exists "
                         + "( select cc from (select hid,pname,min(ID) cc  from pvalue "
                         + "                                  group by Hid,pname  having count(pname)>1) aa "
                         + "                  Where aa.HID =PValue.HID and aa.PName =PValue.PName  and aa.cc<>PValue.ID ) ";
                //pvalue 产品ID 初始化
                strSql += "  update Pv set pv.PID=p.ID,pv.IsMaterial=0  from pvalue pv join Product p on pv.PName=p.Name "
                          + " where Isnull(PV.PID, 0) <> p.ID and isnull(pv.IsMaterial,0)=0 ";
                // Runs after the Product update, which skips rows flagged as material; a PJ
                // material match then takes over PID and sets the flag.
                strSql += " update Pv set pv.PID=p.ID,pv.IsMaterial=1  from pvalue pv join PJ p on pv.PName=p.Name and Isnull(p.IsMaterial,0) =1 "
                          + " where Isnull(pv.PID,0)<>p.ID ";
                //pvalue的OtherName初始化
                strSql += " update PValue set POtherName =PName where Isnull(POtherName,'') =''  ";
                //导入原有的客户类型
                dt = CLsql.dt("select distinct CusKind  from hospital where Isnull(CusKind,'')<>''");
                if (dt.Rows.Count > 0)
                {
                    // Lookups run now but inserts only join the batch; the distinct select keeps
                    // each missing kind to one insert.
                    for (int pinlei = 0; pinlei < dt.Rows.Count; pinlei++)
                    {     
                        dt1 = CLsql.dt("select distinct DataRemark from DataDictionary Where DataKind='客户类型' and DataRemark='" 
                                        + SqlText(dt.Rows[pinlei][0]) + "'");
                        if (dt1.Rows.Count <= 0)
                        {
                            strSql = strSql + " Insert into DataDictionary (DataKind,DataRemark) Values('客户类型','"
                                      + SqlText(dt.Rows[pinlei][0]) + "') ";
                        }
                    }
                }
                strSql += " Update Hospital set BelongsType='正式客户' Where Isnull(IsExist,0)<>1 and Isnull(BelongsType,'')='' ";
                // Unlike the line above, this overwrites any existing type.
                strSql += " Update Hospital set BelongsType='休眠客户' Where Isnull(IsExist,0)=1 ";
                strSql += " update h set h.DeductPercent=D.ID  from hospital h "
                          + "join defArea d "
                           + "on h.Area=d.Province and H.City=D.City and h.County=d.District "
                          + " where cast(h.DeductPercent as int)<>D.ID ";

                CLsql.getsqlcom(strSql);

                progressBar1.Value += (max / 2);
                changePrice();
                progressBar1.Visible = false;
                progressBar1.Value = 0;
                MessageBox.Show("初始化成功！");

            }
            catch (Exception ex)
            {
                // The bar stays visible after a failure.
                MessageBox.Show(ex.Message);
            }

        }

        /// <summary>
        /// 处理出价格相关的信息
        /// </summary>
        public void changePrice()
        {
            strSql = "select p.ID, isnull(p.price,null)price,p.type,Hid,Pname from HospitalPriceRange hp,Product p,Hospital h where p.Name=hp.PName and p.IsInvalid=0 and hp.hid=h.id group by Hid,PName,p.ID,p.type,p.price";
            dt = CLsql.dt(strSql);
            DataTable dt2 = new DataTable();
            for (int i = 0; i < dt.Rows.Count; i++)
            {
                // Convert.ToInt16 throws for a Hid above 32767, which btnInit_Click's handler
                // reports.
                if (judge(Convert.ToInt16(dt.Rows[i]["Hid"]), dt.Rows[i]["PName"].ToString()))
                {
                    // Among tiers at the lowest price, the largest ENum: tiers 1–10 at 50, 11–20
                    // at 40 and 21–30 at 40 give minNum 30, minPrice 40. An aggregate without
                    // GROUP BY yields one row, so the loop below runs once.
                    strSql = "select MAX(ENum) ENum ,MIN(Price) Price from HospitalPriceRange where Price=(select MIN(Price) from HospitalPriceRange where HID=" + dt.Rows[i]["Hid"] + " and PName='" + SqlText(dt.Rows[i]["PName"]) + "')And  HID=" + dt.Rows[i]["Hid"] + " and PName='" + SqlText(dt.Rows[i]["PName"]) + "'";
                    dt1 = CLsql.dt(strSql);
                    // A zero count below means insert, otherwise update.
                    strSql = "select COUNT(*) from pvalue where HID=" + dt.Rows[i]["Hid"] + " and PName='" + SqlText(dt.Rows[i]["PName"]) + "'";
                    dt2 = CLsql.dt(strSql);
                    for (int q = 0; q < dt1.Rows.Count; q++)
                    {
                        if (Convert.ToInt16(dt2.Rows[0][0]) != 0)
                        {
                            strTemp = "update  PValue set minNum=" + dt1.Rows[q]["ENum"] + ", minPrice=" + dt1.Rows[q]["Price"] +
                                             ",minRNum=" + dt1.Rows[q]["ENum"] + ", minRPrice=" + dt1.Rows[q]["Price"] + "where  HID=" + dt.Rows[i]["Hid"] + " and PName='" + SqlText(dt.Rows[i]["PName"]) + "'";
                        }
                        else
                        {
                            // The new row takes the product price as both Price and Rprice. An
                            // empty Type becomes 0, and a product with no price gets null.
                            object price = dt.Rows[i]["Price"] == DBNull.Value ? "null" : dt.Rows[i]["Price"];
                            // PID takes the product id, POtherName the product name, and isCard 0.
                            strTemp = "insert into PValue(HID,PName,Price,Type,Rprice,isCard,PID,POtherName,minNum,minPrice,minRnum,minRprice) values(" +
                                dt.Rows[i]["Hid"] + ", '" + SqlText(dt.Rows[i]["PName"]) + "'," + price + ",'" +
                                (dt.Rows[i]["Type"].ToString() == "" ? 0 : dt.Rows[i]["Type"]) + "'," + price + ",0," + dt.Rows[i]["ID"] + ",'" + SqlText(dt.Rows[i]["PName"]) + "'," + dt1.Rows[q]["ENum"] + "," + dt1.Rows[q]["Price"] + "," + dt1.Rows[q]["ENum"] + "," + dt1.Rows[q]["Price"] + ")";
                        }
                        CLsql.getsqlcom(strTemp);
                    }
                    // Among tiers at the highest price, the smallest SNum: maxNum 1 and maxPrice
                    // 50 for the tiers above. It runs after the insert, so it also updates a row
                    // just created.
                    strSql = "select MIN(SNum) SNum,MAX(Price) Price from HospitalPriceRange where Price=(select MAX(Price) from HospitalPriceRange where HID=" + dt.Rows[i]["Hid"] + " and PName='" + SqlText(dt.Rows[i]["PName"]) + "')And  HID=" + dt.Rows[i]["Hid"] + " and PName='" + SqlText(dt.Rows[i]["PName"]) + "'";
                    dt1 = CLsql.dt(strSql);
                    for (int q = 0; q < dt1.Rows.Count; q++)
                    {
                        strTemp = "update  PValue set maxNum=" + dt1.Rows[q]["SNum"] + ", maxPrice=" + dt1.Rows[q]["Price"] + ", maxRNum=" + dt1.Rows[q]["SNum"] + ", maxRPrice=" + dt1.Rows[q]["Price"] + "where  HID=" + dt.Rows[i]["Hid"] + " and PName='" + SqlText(dt.Rows[i]["PName"]) + "'";
                        CLsql.getsqlcom(strTemp);
                    }
                    // One step per accepted pair, the half of max kept for changePrice.
                    progressBar1.Value = progressBar1.Value + 1;
                }
            }

        }
        /// <summary>
        /// 是否执行
        /// </summary>
        /// <param name="Hid">Hid</param>
        /// <param name="pName">pName</param>
        /// <returns></returns>
        public bool judge(int Hid, string pName)
        {
            // Never reset, so one qualifying tier suffices; no tiers gives false.
            bool bo = false;
            // Ordering by price puts equal prices side by side for the previous-row check.
            strSql = "select SNum, ENum,price from  HospitalPriceRange where Hid=" + Hid + " and PName='" + SqlText(pName) + "'order by price";
            DataTable table = CLsql.dt(strSql);
            for (int i = 0; i < table.Rows.Count; i++)
            {
                if (i == 0)
                {
                    if (!table.Rows[i]["SNum"].ToString().Equals(table.Rows[i]["ENum"].ToString()))
                    {
                        bo = true;
                    }
                }
                else
                {
                    // A tier qualifies if SNum and ENum differ as text, or, after the first, if
                    // its price repeats the previous one: (1,1,40),(2,2,50) gives false;
                    // (1,1,40),(2,2,40) gives true.
                    if (!table.Rows[i]["SNum"].ToString().Equals(table.Rows[i]["ENum"].ToString()) || table.Rows[i]["price"].ToString().Equals(table.Rows[i - 1]["price"].ToString()))
                    {
                        bo = true;
                    }
                }
            }
            return bo;
        }
        /// <summary>
        /// 用途：按关闭按钮时，退出系统。
        /// 修改日期：2008-02-21
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Form1_FormClosing(object sender, FormClosingEventArgs e)
        {
            // The hidden login form is still the main form, so the application must be ended
            // explicitly. Application.Exit closes this form again (reason ApplicationExitCall);
            // Mono does not guard against that second call, so it is not repeated.
            if (e.CloseReason != CloseReason.ApplicationExitCall)
            {
                Application.Exit();
            }
        }

        /// <summary>
        /// Wired to the Load event by the designer; does nothing.
        /// </summary>
        private void Form1_Load(object sender, EventArgs e)
        {
        }


    }
}
