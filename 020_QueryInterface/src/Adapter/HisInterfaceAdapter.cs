/*
 * Builds one-table DataTables of request parameters and turns them into input XML through
 * XmlAdapter. It sends the XML to HisInterface.Query with a fixed command code and maps the
 * returned rows into model objects. Each public method catches HisException, treats code -1
 * (HisResult.失败) as an empty outcome, and rethrows every other code. That empty outcome is an
 * empty list, false or null depending on the method. The constructor initializes the native
 * interface, so creating an adapter throws if Init fails. ConfirmPatientCharge sends back the
 * PatientItem fields that GetPatientDetailByPatient fills, such as Qqxh, Qqmxxh, Syxh and
 * DoctorCode.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using QueryInterface.Model;

namespace QueryInterface.Adapter
{
    public class HisInterfaceAdapter
    {

        /// <summary>
        /// Created once per adapter in the constructor and shared by every query method.
        /// </summary>
        HisInterface HisInterface { get; set; }//adapter中有个属性为类HisInterface;
        XmlAdapter XmlAdapter { get; set; }//adapter中有个属性为类XmlAdapter
        public HisInterfaceAdapter()
        {
            // The application's startup folder is what Init receives as its config path.
            this.HisInterface = new HisInterface(Application.StartupPath);
            this.XmlAdapter = new XmlAdapter();
        }

        /// <summary>
        /// 根据就诊卡号查询患者信息
        /// </summary>
        /// <param name="cardId"></param>
        /// <returns></returns>
        public List<Patient> GetPatientByCardId(string cardId)
        {
            // The request is a single-row table, and XmlAdapter.ToXml turns its column names into
            // the input XML fields.
            DataTable dt = new DataTable();
            dt.Columns.Add("codetype");
            dt.Columns.Add("code");
            dt.Columns.Add("brlb");
            DataRow dr = dt.NewRow();
            // Per the codetype notes in SearchPatientList, "2" selects lookup by clinic or exam
            // card number. GetPatientByPatid differs from this method only in sending "3".
            dr["codetype"] = "2";
            dr["code"] = cardId;
            dr["brlb"] = "0";
            dt.Rows.Add(dr);
            var inputXml = XmlAdapter.ToXml(dt);
            var command = "JB01";//预约查询
            var outputXml = "";
            try
            {
                outputXml = HisInterface.Query(command, inputXml);
            }
            catch (HisException hisEx)
            {
                // Only -1 counts as "nothing found"; codes 7, 8, 9 and unexpected codes still
                // reach the caller.
                if (hisEx.Result == (int)HisResult.失败)
                {
                    //失败返回new List，不报错
                    return new List<Patient>();
                }
                else
                {
                    // A bare throw keeps the original stack trace and the Result code.
                    throw;
                }
            }
            dt = XmlAdapter.FromXml(outputXml);
            return GrabPatientDataFromJB01Output(dt);

        }

        /// <summary>
        /// 根据his索引号查询患者信息
        /// </summary>
        /// <param name="patid"></param>
        /// <returns></returns>
        public List<Patient> GetPatientByPatid(string patid)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("codetype");
            dt.Columns.Add("code");
            dt.Columns.Add("brlb");
            DataRow dr = dt.NewRow();
            // "3" is the index-number lookup.
            dr["codetype"] = "3";
            dr["code"] = patid;
            dr["brlb"] = "0";
            dt.Rows.Add(dr);
            var inputXml = XmlAdapter.ToXml(dt);
            var command = "JB01";//预约查询
            var outputXml = "";
            try
            {
                outputXml = HisInterface.Query(command, inputXml);
            }
            catch (HisException hisEx)
            {
                if (hisEx.Result == (int)HisResult.失败)
                {
                    //失败返回new List，不报错
                    return new List<Patient>();
                }
                else
                {
                    throw;
                }
            }
            dt = XmlAdapter.FromXml(outputXml);
            return GrabPatientDataFromJB01Output(dt);
        }

        /// <summary>
        /// 将JB01出参的DataTable转化为Patient对象的List
        /// </summary>
        /// <param name="dt"></param>
        /// <returns></returns>
        private static List<Patient> GrabPatientDataFromJB01Output(DataTable dt)
        {
            // Every reply row must carry all the listed columns, because the DataRow indexer
            // throws ArgumentException for a missing column name. Sex "1" maps to 男, "2" to 女, and
            // anything else, including an empty value, maps to 其它. With no rows, an empty list is
            // returned.
            List<Patient> plist = new List<Patient>();
            foreach (DataRow dr2 in dt.Rows)
            {
                plist.Add(new Patient()
                {
                    ID = dr2["patientid"].ToString(),
                    HospitalNo = dr2["hospno"].ToString(),
                    Name = dr2["patname"].ToString(),
                    Sex = dr2["sex"].ToString() == "1" ? "男" : dr2["sex"].ToString() == "2" ? "女" : "其它",
                    Age = dr2["age"].ToString(),
                    AgeUnit = dr2["ageunit"].ToString(),
                    CardID = dr2["cardno"].ToString(),
                    ApplyDept = dr2["applydept"].ToString(),
                    Phone = dr2["phone"].ToString(),
                    Doctor = dr2["todoc"].ToString(),
                    DoctorDept = dr2["deptName"].ToString()
                });
            }
            return plist;
        }

        public List<PatientItem> GetPatientDetailByPatient(Patient patient)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("blh");//此次就诊登记号
            dt.Columns.Add("brlb");//病人类别(0:门诊1:留观2:住院3:体检门诊4:体检留观5:体检住院)
            dt.Columns.Add("patid");
            dt.Columns.Add("syxh");
            dt.Columns.Add("qqxh");
            dt.Columns.Add("tjrybh");
            dt.Columns.Add("rq1");
            dt.Columns.Add("rq2");
            dt.Columns.Add("zxks");
            dt.Columns.Add("sqdxh");
            dt.Columns.Add("fph");
            DataRow dr = dt.NewRow();
            // Only HospitalNo and ID come from the patient. The remaining fields are fixed zeros
            // or empty strings in the single request row.
            dr["blh"] = patient.HospitalNo;
            dr["brlb"] = "0";
            dr["patid"] = patient.ID;
            dr["syxh"] = "0";
            dr["qqxh"] = "0";
            dr["tjrybh"] = "0";
            dr["rq1"] = "";
            dr["rq2"] = "";
            dr["zxks"] = "";
            dr["sqdxh"] = "0";
            dr["fph"] = "0";
            dt.Rows.Add(dr);
            //3.3查询费用明细接口
            var inputXml = XmlAdapter.ToXml(dt);
            // Sent with the 8,000,000-byte reply buffer, like every command except JB02.
            var command = "JB03";
            var outputXml = "";
            try
            {
                outputXml = HisInterface.Query(command, inputXml);
            }
            catch (HisException hisEx)
            {
                if (hisEx.Result == (int)HisResult.失败)
                {
                    //失败返回new List，不报错
                    return new List<PatientItem>();
                }
                else
                {
                    throw;
                }
            }
            dt = XmlAdapter.FromXml(outputXml);
            List<PatientItem> olist = new List<PatientItem>();
            // SerialNumber numbers the rows in reply order, so three rows get 1, 2 and 3. LogNo
            // and Status are not read from the reply and start empty.
            int i = 1;
            foreach (DataRow dr2 in dt.Rows)
            {
                olist.Add(new PatientItem()
                {
                    SerialNumber = i++,
                    Blh = dr2["blh"].ToString(),
                    Brlb = dr2["brlb"].ToString(),
                    Patid = dr2["patid"].ToString(),
                    ItemType = dr2["itemtype"].ToString(),
                    DeptName = dr2["qqksmc"].ToString(),
                    DoctorName = dr2["ysmc"].ToString(),
                    ItemCode = dr2["itemcode"].ToString(),
                    ItemName = dr2["itemname"].ToString(),
                    UnitPrice = dr2["price"].ToString(),
                    LogNo = "",
                    MeasureUnit = dr2["itemunit"].ToString(),
                    Number = dr2["itemqty"].ToString(),
                    Qqmxxh = dr2["qqmxxh"].ToString(),
                    Qqxh = dr2["qqxh"].ToString(),
                    Status = "",
                    Syxh = dr2["syxh"].ToString(),
                    DoctorCode = dr2["ysdm"].ToString()
                });
            }
            return olist;
        }

        /// <summary>
        /// Adds one request row per item, so an empty list sends a table with no rows. sfflag is
        /// "1" when confirmCharge is true and "0" otherwise. Every row takes zxksdm from
        /// patient.ApplyDept and patid from patient.ID, whatever the item holds.
        /// </summary>
        public bool ConfirmPatientCharge(Patient patient, List<PatientItem> items, bool confirmCharge = true)
        {
            DataTable dt = new DataTable();
            dt.Columns.Add("blh");
            dt.Columns.Add("brlb");
            dt.Columns.Add("xmlb");
            dt.Columns.Add("patid");
            dt.Columns.Add("syxh");
            dt.Columns.Add("zxksdm");
            dt.Columns.Add("zxysdm");
            dt.Columns.Add("qqxh");
            dt.Columns.Add("qqmxxh");
            dt.Columns.Add("itemcode");
            dt.Columns.Add("itemname");
            dt.Columns.Add("price");
            dt.Columns.Add("itemqty");
            dt.Columns.Add("xmstatus");
            dt.Columns.Add("sfflag");
            dt.Columns.Add("djlb");
            dt.Columns.Add("bgdh");
            dt.Columns.Add("bglx");
            dt.Columns.Add("tssm");
            dt.Columns.Add("tjrybh");
            foreach (PatientItem oitem in items)
            {
                DataRow dr;
                dr = dt.NewRow();
                dr["blh"] = oitem.Blh;
                dr["brlb"] = oitem.Brlb;
                dr["xmlb"] = oitem.ItemType;
                dr["patid"] = patient.ID;
                dr["syxh"] = oitem.Syxh;
                dr["zxksdm"] = patient.ApplyDept;
                dr["zxysdm"] = oitem.DoctorCode;
                dr["qqxh"] = oitem.Qqxh;
                dr["qqmxxh"] = oitem.Qqmxxh;
                dr["itemcode"] = oitem.ItemCode;
                dr["itemname"] = oitem.ItemName;
                dr["price"] = oitem.UnitPrice;
                dr["itemqty"] = oitem.Number;
                dr["xmstatus"] = "1";
                if (confirmCharge)
                {
                    dr["sfflag"] = "1";
                }
                else
                {
                    dr["sfflag"] = "0";
                }
                dr["djlb"] = "0";
                dr["bgdh"] = "";
                dr["bglx"] = "";
                dr["tssm"] = "";
                dr["tjrybh"] = "";
                dt.Rows.Add(dr);
            }

            var inputXml = XmlAdapter.ToXml(dt);
            var command = "QF01";//确认收费
            var outputXml = "";
            try
            {
                outputXml = HisInterface.Query(command, inputXml);
            }
            catch (HisException hisEx)
            {
                if (hisEx.Result == (int)HisResult.失败)
                {
                    //失败返回false，不报错
                    return false;
                }
                else
                {
                    throw;
                }
            }
            dt = XmlAdapter.FromXml(outputXml);
            // True only when the reply has a COLUMN1 column and its first row holds exactly "T".
            // "F", any other text, or a reply with no rows gives false.
            if (dt.Columns.IndexOf("COLUMN1") >= 0 && dt.Rows.Count > 0)
            {
                return dt.Rows[0]["COLUMN1"].ToString() == "T";
            }
            else
            {
                return false;
            }
        }


        /// <summary>
        /// 获取科室
        /// </summary>
        /// <returns></returns>
        public List<Department> GetDepartments()
        {
            // Unlike the list-returning patient methods, both -1 and an empty reply give null
            // here, so callers must check for null.
            string outputXml = string.Empty;

            try
            {
                outputXml = HisInterface.Query("YY01", "");
            }
            catch (HisException hisEx)
            {
                if (hisEx.Result == (int)HisResult.失败)
                {
                    //失败返回null，不报错
                    return null;
                }
                else
                {
                    throw;
                }
            }

            // A reply that is not empty is parsed, and each row must have id, name, py and wb
            // columns.
            if (outputXml != string.Empty)
            {
                DataTable dt = XmlAdapter.FromXml(outputXml);

                List<Department> departments = new List<Department>();

                foreach (DataRow dr in dt.Rows)
                {
                    departments.Add(new Department() { ID = dr["id"].ToString(), Name = dr["name"].ToString(), Py = dr["py"].ToString(), Wb = dr["wb"].ToString() });
                }

                return departments;
            }

            return null;
        }

        /// <summary>
        /// 获取职员
        /// </summary>
        /// <returns></returns>
        public List<Employ> GetEmploies()
        {
            // Same flow as GetDepartments, with command YY02.
            string outputXml = string.Empty;

            try
            {
                outputXml = HisInterface.Query("YY02", "");
            }
            catch (HisException hisEx)
            {
                if (hisEx.Result == (int)HisResult.失败)
                {
                    //失败返回null，不报错
                    return null;
                }
                else
                {
                    throw;
                }
            }

            if (outputXml != string.Empty)
            {
                DataTable dt = XmlAdapter.FromXml(outputXml);

                List<Employ> employs = new List<Employ>();

                foreach (DataRow dr in dt.Rows)
                {
                    employs.Add(new Employ() { ID = dr["id"].ToString(), Name = dr["name"].ToString(), Py = dr["py"].ToString(), Wb = dr["wb"].ToString() });
                }

                return employs;
            }

            return null;
        }

        /// <summary>
        /// 根据科室、时间段、审核状态搜索his患者，获取患者列表，旨在审核医嘱项目付费状态
        /// </summary>
        /// <returns></returns>
        public List<OrderCostCheckHisPatient> SearchPatientList(DateTime from, DateTime to, string dept)
        {
            // The list is filled only after a successful call; the -1 path returns null instead of
            // this empty list.
            var list = new List<OrderCostCheckHisPatient>();

            #region 初始化数据请求模型

            DataTable dt = new DataTable();

            dt.Columns.Add("ksrq");//开始日期
            dt.Columns.Add("jsrq");//结束日期
            dt.Columns.Add("zxks");//执行科室
            dt.Columns.Add("brlb");//病人类别(0:门诊1:留观2:住院3:体检门诊4:体检留观5:体检住院)
            dt.Columns.Add("blh");//病例号
            dt.Columns.Add("fph");//发票号(已经结算的为发票号)
            dt.Columns.Add("codetype");//0)按照除下面几种情况之外(常规)查询
            //1)住院预约查询 2)门诊就诊卡或体检卡号查询
            //3)际索引号查询


            DataRow dr = dt.NewRow();
            // The format puts eight date digits straight before a 24-hour HH:mm:ss time, giving 16
            // characters with no separator between date and time.
            dr["ksrq"] = from.ToString("yyyyMMddHH:mm:ss");
            dr["jsrq"] = to.ToString("yyyyMMddHH:mm:ss");
            dr["zxks"] = dept;
            dr["brlb"] = "0";
            dr["blh"] = "0";
            dr["fph"] = "0";
            dr["codetype"] = "0";
            dt.Rows.Add(dr);

            #endregion

            var inputXml = XmlAdapter.ToXml(dt);
            // JB02 is the one command for which Query allocates the 64,000,000-byte buffer.
            var command = "JB02";//预约查询
            var outputXml = "";
            try
            {
                outputXml = HisInterface.Query(command, inputXml);
            }
            catch (HisException hisEx)
            {
                if (hisEx.Result == (int)HisResult.失败)
                {
                    //失败返回null，不报错
                    return null;
                }
                else
                {
                    throw;
                }
            }

            dt = XmlAdapter.FromXml(outputXml);

            int i = 1;
            foreach (DataRow dr2 in dt.Rows)
            {
                {
                    // Only patid, qqks, ysmc and hzxm are read from the reply. Age, Sex and Phone
                    // are set to a placeholder text rather than reply values.
                    list.Add(new OrderCostCheckHisPatient()
                    {
                        SerialNumber = i++,
                        Patid = dr2["patid"].ToString(),
                        Hospital = dr2["qqks"].ToString(),
                        Doctor = dr2["ysmc"].ToString(),
                        Patient = dr2["hzxm"].ToString(),
                        Age = "(点击查询...)",
                        Sex = "(点击查询...)",
                        Phone = "(点击查询...)",
                        DataSourceName = DataSourceName.His数据库,
                    }
                        );
                }
            }
            return list;
        }
    }
}
