/*
 * Business-layer classes that sit between callers and the DAL service objects, with each manager
 * holding its own service instance. IQCAManage caches incoming-inspection rows for a date range
 * and turns them into per-recorder pass rates, per-inspector percentages and per-check-item
 * tallies grouped by an IQCStandardGroup choice, looking up employee and mechanic details through
 * the service as it goes. NetOrderJudgeManage and PublishNewsManage mostly forward calls, and
 * NetOrderJudgeManage also computes one overall good-rating percentage. ReworkManage wraps reason,
 * reason class and reason-procedure binding operations, and most of its methods turn exceptions
 * into -1, null or false results. SendSelectorManage picks one row from a send table by kind rank
 * and send number.
 */
using System;
using Model;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using DAL;

namespace BLL
{
    /// <summary>
    /// Chooses which mechanic attributes are added to the check-item CID to form the grouping key
    /// in getIQCStandard.
    /// </summary>
    public enum IQCStandardGroup
    {
        /// <summary>
        /// Groups by CID and the mechanic's hospital name.
        /// </summary>
        Hospital,
        Area,
        SendMan,
        /// <summary>
        /// Groups by CID alone, so rows from every hospital, area and salesman with the same CID
        /// land in one tally.
        /// </summary>
        None,
        /// <summary>
        /// Groups by CID together with hospital, area and salesman, so all four values must match
        /// for rows to share a tally; this is getIQCStandard's default.
        /// </summary>
        All
    }

    public class IQCAManage
    {
        //成员
        private IQCAService service = new IQCAService();     //数据访问类
        /// <summary>
        /// Filled by loadIQCInfo and used as the default input of getRecordPercentOfPass and
        /// getIQCStandard when they are called without a list, so those methods see an empty list
        /// until loadIQCInfo has run.
        /// </summary>
        private List<IncomingQC> IQCData = new List<IncomingQC>();  //进厂检验的结果数据
        /// <summary>
        /// Start and end of the range from the last loadIQCInfo call; getIQCPercent queries with
        /// this pair, and before any load both hold default(DateTime).
        /// </summary>
        private DateTime dtFrom;
        private DateTime dtTo;

        public void loadIQCInfo(DateTime dtFrom, DateTime dtTo)
        {
            try
            {
                // The range is stored before the query runs, so if the query throws, the fields
                // still keep the new range while IQCData keeps the previous rows.
                this.dtFrom = dtFrom;
                this.dtTo = dtTo;
                IQCData = service.getIQCResult(dtFrom, dtTo, -1, -1, -1);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 判断两个时间是否相差不超过20秒
        /// </summary>
        /// <param name="subject">其中一个时间</param>
        /// <param name="target">另一个时间</param>
        /// <returns></returns>
        public bool isAlmostSame(DateTime subject, DateTime target)
        {
            // Both bounds are strict, so the result is true only when the gap is under 20 seconds:
            // a target 19 seconds later passes, but a target exactly 20 seconds later fails the
            // first test and returns false.
            if(subject.AddSeconds(20)>target && subject.AddSeconds(-20)<target)
            {
                return true;
            }
            return false;
        }

        public List<IncomingQC> getAllIncomingQC()
        {
            try
            {
                // The range runs from 100 years before now to 100 years after now, so the query is
                // not limited to the cached dtFrom/dtTo window; the result is returned directly
                // and IQCData is not changed.
                return service.getIQCResult(System.DateTime.Now.AddYears(-100),System.DateTime.Now.AddYears(100),-1,-1,-1);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// 从进厂检验表中获取各录入者的合格率属性
        /// </summary>
        /// <param name="isIgnore">合格率为1的是否隐藏</param>
        /// <param name="iqc">进厂检验数据，选填</param>
        /// <returns></returns>
        public List<RecordPercent> getRecordPercentOfPass(bool isIgnore, List<IncomingQC> iqc = null)
        {
            if (iqc == null)
            {
                iqc = this.IQCData;
            }
            // Each IncomingQC row adds one to its recorder's Total, and rows whose IsUpdate is
            // non-zero also add one to IncorrectNum.
            List<RecordPercent> results = new List<RecordPercent>();
            //按录入者分组，计算总个数，不合格个数
            foreach (IncomingQC item in iqc)
            {
                bool toAdd = false;
                // Looks up by the recorder's FirstInputID, which is also the ID stored on each
                // row, including rows for unknown employees.
                RecordPercent record = results.Find(r => r.RecorderID == item.FirstInputID);
                // The employee lookup runs only the first time a recorder ID is seen, so each
                // recorder costs one service call however many rows it has.
                if (record == null)
                {
                    toAdd = true;
                    Employ employ = service.getSingleEmployById(item.FirstInputID);
                    // When no employee is found, the placeholder text is used for both name and
                    // department, so the recorder still gets a row.
                    if (employ == null)
                    {
                        employ = new Employ();
                        employ.OtherName = "（无数据）";
                        employ.Dept = "（无数据）";
                    }
                    record = new RecordPercent();
                    record.RecorderID = item.FirstInputID;
                    record.RecorderName = employ.OtherName;
                    record.Dept = employ.Dept;
                    record.Total = 0;
                    record.IncorrectNum = 0;
                }
                record.Total += 1;
                if (item.IsUpdate != 0)
                {
                    record.IncorrectNum += 1;
                }
                // A new record is added only after it has been counted, which keeps results free
                // of duplicate recorder IDs.
                if (toAdd)
                {
                    results.Add(record);
                }
            }
            //计算合格率
            List<RecordPercent> toRemove = new List<RecordPercent>();
            foreach (RecordPercent item in results)
            {
                // Pass rate is 100 minus the failed share, rounded to two places: 4 rows with 1
                // updated give 100 - 25.0 = 75; 3 rows with 1 updated give 100 - 33.333… = 66.67.
                item.percent = Math.Round(100 - item.IncorrectNum*100.0/item.Total,2);
                // With isIgnore set, only recorders whose rows all have IsUpdate equal to 0 reach
                // exactly 100 and are dropped.
                if (isIgnore && item.percent == 100)
                {
                    toRemove.Add(item);
                }
            }
            //删除数据
            foreach (RecordPercent item in toRemove)
            {
                results.Remove(item);
            }
            //按ID排序
            results.Sort(new Comparison<RecordPercent>(compare));
            return results;
        }

        public List<IQCPercent> getIQCPercent(bool isIgnore, List<IncomingQC> incomingQC = null)
        {
            // The query uses the dtFrom/dtTo stored by the last loadIQCInfo call, not the cached
            // IQCData rows, so loadIQCInfo should run first for a meaningful range.
            List<IQCPercent> results = service.GetAllIQCPercentBasicInfo(dtFrom,dtTo);
            foreach(IQCPercent item in results)
            {
                // Unlike getRecordPercentOfPass, this looks up the employee for every row the
                // service returns, and a missing employee gets the placeholder name and
                // department.
                Employ employ = service.getSingleEmployById(item.QCID);
                if (employ == null)
                {
                    employ = new Employ();
                    employ.ID = 0;
                    employ.OtherName = "（无数据）";
                    employ.Dept = "（无数据）";
                }
                item.QCName = employ.OtherName;
                item.Dept = employ.Dept;
                // Called after the name and department are set; the totals and counts that the
                // loop below divides by come from this fill step.
                service.FillIQCPercentAdvancedInfo(item, dtFrom, dtTo);
            }

            //计算
            List<IQCPercent> toRemove = new List<IQCPercent>();
            foreach (IQCPercent item in results)
            {
                // The pass percentage takes no Math.Round call, unlike the three rates below, so
                // its result follows the types of PassedNum and Total.
                item.percent = (item.PassedNum * 100 / item.Total);
                // Example: 3 inner returns out of 8 gives 3 * 100.0 / 8 = 37.5; the 100.0 literal
                // makes the division floating-point before rounding to two places.
                item.InnerReturnPercent = Math.Round(item.InnerReturnNum * 100.0 / item.Total, 2);
                item.AskQueReturnPercent = Math.Round(item.AskQueReturnNum * 100.0 / item.Total, 2);
                item.AskQuePercent = Math.Round(item.AskQueNum * 100.0 / item.Total, 2);
                // An inspector is dropped only when isIgnore is set, the pass percentage is
                // exactly 100 and both return rates are zero; AskQuePercent plays no part in the
                // decision.
                if (isIgnore && item.percent == 100 && item.InnerReturnPercent == 0  && item.AskQueReturnPercent == 0)
                {
                    toRemove.Add(item);
                }
            }
            foreach (IQCPercent item in toRemove)
            {
                results.Remove(item);
            }

            // Sorted by QCID ascending through the IQCPercent overload of compare.
            results.Sort(new Comparison<IQCPercent>(compare));
            return results;
        }

        /// <summary>
        /// 获取进厂检验标准的基本信息
        /// </summary>
        /// <param name="isIgnore">全部合格的是否隐藏</param>
        /// <param name="iqc">进厂检验数据，选填，未录入明细的进厂检验则无法统计</param>
        /// <param name="group">分类方式</param>
        /// <returns>检验项目，总个数，合格个数，医院，地区，业务员</returns>
        public List<IQCStandard> getIQCStandard(bool isIgnore, List<IncomingQC> iqc = null, IQCStandardGroup group = IQCStandardGroup.All)
        {
            if (iqc == null)
            {
                iqc = this.IQCData;
            }
            List<IQCStandard> results = new List<IQCStandard>();
            try
            {
                // Existing detail lists are emptied before fillIQCDetail runs, so details left
                // from an earlier call on the same rows are gone before the refill.
                foreach (IncomingQC item in iqc)
                {
                    if (item.Detail != null)
                    {
                        item.Detail.Clear();
                    }
                }
                service.fillIQCDetail(iqc);
                foreach (IncomingQC item in iqc)
                {
                    // One mechanic lookup is made per inspection row, and its empty hospital, area
                    // and salesman values are replaced on that returned object by the placeholder
                    // text.
                    Mechanic meche = service.getSingleMechanicById(item.MID);
                    // Because the replacement happens before grouping, empty attribute values are
                    // grouped together under the placeholder text rather than under an empty
                    // string.
                    if (meche.SendMan == string.Empty)
                    {
                        meche.SendMan = "（无数据）";
                    }
                    if (meche.Area == string.Empty)
                    {
                        meche.Area = "（无数据）";
                    }
                    if (meche.HName == string.Empty)
                    {
                        meche.HName = "（无数据）";
                    }
                    // Every detail line of the row counts once toward the tally for its CID and
                    // the group key; the loop reads item.Detail right after fillIQCDetail, so a
                    // row must come back with a list.
                    foreach (IQCDetail detail in item.Detail)
                    {
                        bool toAdd = false;
                        IQCStandard standard = null;
                        // Exactly one of these five checks matches the group value, so each detail
                        // does a single Find with the matching key.
                        if (group == IQCStandardGroup.All)
                        {
                            standard = results.Find(r => r.CID == detail.CID && r.Area == meche.Area && r.Hospital == meche.HName && r.BusinessMan == meche.SendMan);
                        }
                        if (group == IQCStandardGroup.Area)
                        {
                            standard = results.Find(r => r.CID == detail.CID && r.Area == meche.Area);
                        }
                        if (group == IQCStandardGroup.Hospital)
                        {
                            standard = results.Find(r => r.CID == detail.CID && r.Hospital == meche.HName);
                        }
                        if (group == IQCStandardGroup.SendMan)
                        {
                            standard = results.Find(r => r.CID == detail.CID && r.BusinessMan == meche.SendMan);
                        }
                        if (group == IQCStandardGroup.None)
                        {
                            standard = results.Find(r => r.CID == detail.CID);
                        }
                        // A new tally copies hospital, area and salesman from the first mechanic
                        // seen, even when the group ignores them: with Area grouping, two rows
                        // with the same CID and area but different hospitals share one tally that
                        // shows the first row's hospital.
                        if (standard == null)
                        {
                            toAdd = true;
                            standard = new IQCStandard();
                            standard.CID = detail.CID;
                            standard.QContent = detail.Content;
                            standard.Hospital = meche.HName;
                            standard.Area = meche.Area;
                            standard.BusinessMan = meche.SendMan;
                            standard.Total = 0;
                            standard.PassedNum = 0;
                        }
                        standard.Total += 1;
                        // Only details whose IsQualified is exactly 1 count as passed; any other
                        // value adds to Total alone.
                        if (detail.IsQualified == 1)
                        {
                            standard.PassedNum += 1;
                        }
                        if (toAdd)
                        {
                            results.Add(standard);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            //移除全部合格的数据
            List<IQCStandard> toRemove = new List<IQCStandard>();
            // With isIgnore set, a tally is dropped when every detail in it passed; removal is
            // deferred to the next loop for the same reason as in getRecordPercentOfPass.
            foreach (IQCStandard item in results)
            {
                if (isIgnore && item.Total == item.PassedNum)
                {
                    toRemove.Add(item);
                }
            }
            //删除数据
            foreach (IQCStandard item in toRemove)
            {
                results.Remove(item);
            }
            return results;
        }

        /// <summary>
        /// 数据库连接
        /// </summary>
        /// <returns></returns>
        public bool isConnect()
        {
            SQLHelper helper = new SQLHelper();
            try
            {
                // Opens and then closes one connection from SQLHelper; any exception thrown by
                // getConnect, Open or Close makes the method return false instead of throwing.
                System.Data.SqlClient.SqlConnection myConn = helper.getConnect();
                myConn.Open();
                myConn.Close();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Reduces the ID difference to -1, 0 or 1 so List.Sort orders records by RecorderID
        /// ascending.
        /// </summary>
        private static int compare(RecordPercent a, RecordPercent b)
        {
            int result = a.RecorderID - b.RecorderID;
            if (result > 0)
            {
                return 1;
            }
            else if (result == 0)
            {
                return 0;
            }
            else
            {
                return -1;
            }
        }

        /// <summary>
        /// Same scheme as the RecordPercent overload, ordering by QCID ascending.
        /// </summary>
        private static int compare(IQCPercent a, IQCPercent b)
        {
            int result = a.QCID - b.QCID;
            if (result > 0)
            {
                return 1;
            }
            else if (result == 0)
            {
                return 0;
            }
            else
            {
                return -1;
            }
        }
    }

    public class NetOrderJudgeManage
    {
        /// <summary>
        /// Each overload without dates passes null for both start and end times to the dated
        /// overload, which forwards them unchanged to NetOrderJudgeService.
        /// </summary>
        private NetOrderJudgeService njs = new NetOrderJudgeService();
        public List<EmployEvaluationInfo> SelectEmployJudge()
        {
            return SelectEmployJudge(null,null);
        }
        public List<EmployEvaluationInfo> SelectEmployJudge(String startTime,String endTime)
        {
            return njs.SelectEmployJudge(startTime, endTime);
        }
        public List<CustomEvaluationInfo> SelectHospitalJudge()
        {
            return SelectHospitalJudge(null, null);
        }
        public List<CustomEvaluationInfo> SelectHospitalJudge(String startTime, String endTime)
        {
            return njs.SelectHospitalJudge(startTime, endTime);
        }
        public List<ProductEvaluationInfo> SelectProductJudge()
        {
            return SelectProductJudge(null, null);
        }
        public List<ProductEvaluationInfo> SelectProductJudge(String startTime, String endTime)
        {
            return njs.SelectProductJudge(startTime, endTime);
        }
        public List<OrderJudge> SelectOrderJudge(int judgeCount)
        {
            return SelectOrderJudge(judgeCount, null, null);
        }
        public List<OrderJudge> SelectOrderJudge(int judgeCount, String startTime, String endTime)
        {
            return njs.SelectOrderJudge(judgeCount, startTime, endTime);
        }
        public double SelectJudge()
        {
            return SelectJudge(null, null);
        }
        /// <summary>
        /// Reads goodCount and totalCount from the first row of the returned table, so the service
        /// result must contain at least one row with both columns.
        /// </summary>
        public double SelectJudge(String startTime, String endTime)
        {
            DataTable dt = njs.SelectJudge(startTime, endTime);
            int goodCount = Convert.ToInt32(dt.Rows[0]["goodCount"]);
            int totalCount = Convert.ToInt32(dt.Rows[0]["totalCount"]);
            if (totalCount != 0)
            {
                // Example: 7 good out of 9 gives 77.777… and rounds to 77.78; at a midpoint,
                // AwayFromZero rounds up instead of using the default round-to-even.
                return Math.Round(goodCount * 100.0 / totalCount, 2, MidpointRounding.AwayFromZero);
            }
            else
            {
                // With no ratings at all the result is 0 rather than a division by zero.
                return 0;
            }
        }
    }
    public class PublishNewsManage
    {
        /// <summary>
        /// Every method of this class passes its arguments straight to PublishNewsService and
        /// returns that service's result unchanged, adding no checks or exception handling.
        /// </summary>
        private PublishNewsService bns = new PublishNewsService();

        /// <summary>
        /// 获取所有通知类型
        /// </summary>
        /// <returns></returns>
        public List<string> SelectPublishNewsType()
        {
            return bns.SelectPublishNewsType();
        }

        /// <summary>
        /// 显示所有新闻
        /// </summary>
        /// <returns></returns>
        public List<PublishNewsShot> SelectPublishNewsShot()
        {
            return bns.SelectPublishNewsShot();
        }

        /// <summary>
        /// 根据ID获取新闻
        /// </summary>
        /// <param name="Id"></param>
        /// <returns></returns>
        public PublishNews SelectPublishNewsById(int Id)
        {
            return bns.SelectPublishNewsById(Id);
        }

        /// <summary>
        /// 发布新闻
        /// </summary>
        /// <param name="model"></param>
        /// <returns></returns>
        public int Add(PublishNews model)
        {
            return bns.Add(model);
        }

        /// <summary>
        ///  更新新闻
        /// </summary>
        /// <param name="model"></param>
        /// <returns></returns>
        public int Update(PublishNews model)
        {
            return bns.Update(model);
        }

        /// <summary>
        /// 删除新闻
        /// </summary>
        /// <param name="Id"></param>
        /// <returns></returns>
        public int Delete(int Id)
        {
            return bns.Delete(Id);
        }
    }
    public class ReworkManage
    {
        /// <summary>
        /// Most methods below catch any exception and return a sentinel instead: null for lists and
        /// lookups, -1 for counts and IDs, false for deletes; isSameReason, ImportFromOldDB and
        /// isImportable let exceptions reach the caller.
        /// </summary>
        private ReworkService rs = new ReworkService();

        public List<ReworkReason> getAllReason()
        {
            try
            {
                // The first getReason argument carries a class ID (see getReasonByClassID), the
                // second a reason name and the third a reason ID (see deleteReasonByID).
                return this.rs.getReason(-1, string.Empty, -1);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public int getSingleReasonIdByName(string reasonName)
        {
            try
            {
                // If no reason has this name, indexing [0] on the empty list throws
                // ArgumentOutOfRangeException, which the catch turns into -1.
                return this.rs.getReason(-1, reasonName,-1)[0].ID;
            }
            catch (Exception)
            {
                return -1;
            }
        }

        public int updateReason(ReworkReason rr)
        {
            try{
                // The reason class is looked up by name and created when missing, then read back
                // so that updateReason receives the stored ReasonClass record instead of the
                // unsaved object built here.
                ReasonClass rc = this.getSingleReasonClassByName(rr.ReasonClass);
                if (rc == null)
                {
                    rc = new ReasonClass();
                    rc.ReasonClassName = rr.ReasonClass;
                    rc.Remark = string.Empty;
                    this.rs.insertToReasonClass(rc);
                    rc = this.getSingleReasonClassByName(rr.ReasonClass);
                }
                return this.rs.updateReason(rr, rc);
            }
            catch (Exception)
            {
                return -1;
            }
        }

        /// <summary>
        /// Builds a ReworkReason from the separate arguments and then follows the same
        /// create-class-if-missing steps as the overload above; the default reasonId of -1 is
        /// passed on as the reason's ID.
        /// </summary>
        public int updateReason(string reason, string reasonClass, int reasonId = -1, int inner = 0, int outer = 0, string remark = null)
        {
            try
            {
                ReworkReason rr = new ReworkReason();
                rr.ID = reasonId;
                rr.ReasonClass = reasonClass;
                rr.Reason = reason;
                rr.Inner = inner;
                rr.outer = outer;
                rr.Remark = remark;
                ReasonClass rc = this.getSingleReasonClassByName(rr.ReasonClass);
                if (rc == null)
                {
                    rc = new ReasonClass();
                    rc.ReasonClassName = rr.ReasonClass;
                    rc.Remark = string.Empty;
                    this.rs.insertToReasonClass(rc);
                    rc = this.getSingleReasonClassByName(rr.ReasonClass);
                }
                return this.rs.updateReason(rr, rc);
            }
            catch (Exception)
            {
                return -1;
            }
        }

        public List<ReworkReason> getReasonByClassID(int id)
        {
            try
            {
                return this.rs.getReason(id, string.Empty,-1);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public List<ReasonClass> getAllReasonClass()
        {
            try
            {
                return this.rs.getReasonClass(-1, null, false);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public ReasonClass getSingleReasonClassByName(string name)
        {
            try
            {
                // When several classes come back, only the first one is returned; an empty or null
                // result gives null, which the updateReason overloads treat as "create the class".
                List<ReasonClass> data = this.rs.getReasonClass(-1, name, false);
                if (data != null && data.Count > 0)
                {
                    return data[0];
                }
                else
                {
                    return null;
                }
            }
            catch (Exception)
            {
                return null;
            }
        }

        public List<Procedure> getAllProcedure()
        {
            try
            {
                return this.rs.getAllProcedure();
            }
            catch (Exception)
            {
                return null;
            }
        }

        public List<Procedure> getProcedureByReasonID(List<ReworkReason> reasons)
        {
            try
            {
                return this.rs.getProcedureByReasonID(reasons);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public int bindReasonProcedure(ReasonProcedure binding)
        {
            try
            {
                return this.rs.insertToReasonProcedure(binding);
            }
            catch (Exception)
            {
                return -1;
            }
        }

        /// <summary>
        /// Same insert as the overload above; the binding object is built outside the try block,
        /// which is safe because building it cannot throw.
        /// </summary>
        public int bindReasonProcedure(int reasonId, int procedureId)
        {
            ReasonProcedure binding = new ReasonProcedure();
            binding.ReasonID = reasonId;
            binding.ProcedureID = procedureId;
            try
            {
                return this.rs.insertToReasonProcedure(binding);
            }
            catch (Exception)
            {
                return -1;
            }
        }

        /// <summary>
        /// Returns false if either the Open step or the Close step throws, and true only when both
        /// succeed; each step calls getConnect separately.
        /// </summary>
        public bool dataBaseCheck()
        {
            SQLHelper helper = new SQLHelper();
            try
            {
                helper.getConnect().Open();
            }
            catch (Exception)
            {
                return false;
            }
            try
            {
                helper.getConnect().Close();
            }
            catch (Exception)
            {
                return false;
            }
            return true;
        }

        public bool isSameReason(ReworkReason rr)
        {
            bool result = false;
            try
            {
                // Matches by name only, so a rule of one name per reason is enforced by callers
                // that check this before saving; any exception is rethrown to the caller.
                if (this.rs.getReason(-1, rr.Reason,-1).Count > 0)
                    result = true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
            return result;
        }

        public int getReasonIDByName(string name)
        {
            try
            {
                return this.rs.getReason(-1, name,-1)[0].ID;
            }
            catch (Exception)
            {
                return -1;
            }
        }

        public bool deleteReasonByID(int id)
        {
            try
            {
                List<ReworkReason> data = this.rs.getReason(-1, string.Empty, id);
                // A reason ID that is not found counts as already deleted, so the method returns
                // true without touching bindings.
                if (data.Count == 0)
                {
                    return true;
                }
                ReworkReason rr = data[0];
                bool result = false;

                //查询相关机修工
                bool isRelated = true;
                if (rr.Inner == 1 && this.rs.isExistsRelatedMechanic(rr.ID, true))
                {
                    isRelated = false;
                }
                if (rr.outer == 1 && this.rs.isExistsRelatedMechanic(rr.ID,false))
                {
                    isRelated = false;
                }
                //删除对应工序
                this.rs.deleteReasonProcedureByReasonID(rr.ID);

                //删除返工原因
                if (isRelated)
                {
                    result = this.rs.deleteReason(id, string.Empty, true);
                }
                else
                {
                    result = this.rs.deleteReason(id, string.Empty, false);
                }
                return result;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public bool deleteReasonByName(string name)
        {
            try
            {
                // Unlike deleteReasonByID, a name with no match is not treated as already deleted:
                // indexing [0] on the empty list throws, and the catch returns false.
                ReworkReason rr = this.rs.getReason(-1, name,-1)[0];
                bool result = false;

                //查询相关机修工
                bool isRelated = true;
                if (rr.Inner == 1 && this.rs.isExistsRelatedMechanic(rr.ID, true))
                {
                    isRelated = false;
                }
                if (rr.outer == 1 && this.rs.isExistsRelatedMechanic(rr.ID, false))
                {
                    isRelated = false;
                }
                //删除对应工序
                this.rs.deleteReasonProcedureByReasonID(rr.ID);

                //删除返工原因
                if (isRelated)
                {
                    result = this.rs.deleteReason(-1, name, true);
                }
                else
                {
                    result = this.rs.deleteReason(-1, name, false);
                }
                return result;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public bool deleteReasonClassByID(int id)
        {
            try
            {
                //查询相关原因
                if (this.rs.getReasonClass(id, null,true).Count>0)
                {
                    return this.rs.deleteReasonClass(id, string.Empty,false);
                }
                else
                {
                    return this.rs.deleteReasonClass(id, string.Empty, true);
                }
            }
            catch (Exception)
            {
                return false;
            }
        }

        public bool deleteReasonProcedure(ReasonProcedure rp)
        {
            try
            {
                return this.rs.deleteReasonProcedure(rp);
            }
            catch (Exception)
            {
                return false;
            }
        }

        public bool deleteReasonProcedure(int reasonId, int procedureId)
        {
            try
            {
                ReasonProcedure binding = new ReasonProcedure();
                binding.ReasonID = reasonId;
                binding.ProcedureID = procedureId;
                return this.rs.deleteReasonProcedure(binding);
            }
            catch (Exception)
            {
                return false;
            }
        }

        public int insertToReasonClass(ReasonClass rc)
        {
            try
            {
                return this.rs.insertToReasonClass(rc);
            }
            catch (Exception)
            {
                return -1;
            }
        }

        public int updateReasonClass(ReasonClass rc)
        {
            try
            {
                return this.rs.updateReasonClass(rc);
            }
            catch (Exception)
            {
                return -1;
            }
        }

        /// <summary>
        /// Both import methods pass through ReworkService without a try block, so their exceptions
        /// reach the caller.
        /// </summary>
        public bool ImportFromOldDB()
        {
            return this.rs.executeSql();
        }

        public bool isImportable()
        {
            return this.rs.isImportable();
        }
    }

    public class SendSelectorManage
    {
        private SendSelectorService sss = new SendSelectorService();

        public DataTable getSendInfoBySendNum(DataTable data)
        {
            return sss.getSendInfoBySendNum(data);
        }

        /// <summary>
        /// Returns the row index with the highest kind rank; among rows of equal rank, a strictly
        /// larger SendNum wins, so on a tie in both the earlier row is kept.
        /// </summary>
        public int autoChoose(DataTable data)
        {
            int index = 0;
            // Row 0 is the starting candidate, so the loop begins at 1; with zero or one rows the
            // loop body never runs and the result is 0.
            for (int i = 1; i < data.Rows.Count; i++)
            {
                // Example: rows (area, 5), (hospital, 2), (hospital, 9). At i=1 rank 1 < 3 moves
                // index to 1; at i=2 the ranks are equal and 2 < 9 moves it to 2, so 2 is
                // returned.
                DataRow datThis = data.Rows[index];
                DataRow datNext = data.Rows[i];
                int kindNum = this.getKindNum(datThis["SendKindString"].ToString());
                int kindNumNext = this.getKindNum(datNext["SendKindString"].ToString());
                if(kindNum == kindNumNext)
                {
                    if (Convert.ToInt32(datThis["SendNum"]) < Convert.ToInt32(datNext["SendNum"]))
                        index = i;
                }
                if (kindNum < kindNumNext)
                {
                    index = i;
                }
            }
            return index;
        }

        /// <summary>
        /// The three recognised kind strings rank 3, 2 and 1, and any other text ranks -1, so a row
        /// of unknown kind loses to any known kind.
        /// </summary>
        private int getKindNum(string sendKind)
        {
            if (sendKind == "医院")
            {
                return 3;
            }
            else if (sendKind == "业务员")
            {
                return 2;
            }
            else if (sendKind == "地区")
            {
                return 1;
            }
            else
            {
                return -1;
            }
        }
    }
}
