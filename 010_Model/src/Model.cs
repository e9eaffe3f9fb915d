/*
 * Holds serializable data records made only of auto-properties, with no behavior beyond
 * BookOption's constructors, which start isRequired at false. A few types build on others:
 * IncomingQC carries a list of IQCDetail rows, and PublishNews extends PublishNewsShot with body
 * text and a list of PublishNewsHyperTextData items. TimeIntervalGroup nests further groups
 * through Child to form a tree, and OrderJudge types its Type member with the JudgeType enum. No
 * class computes or checks any value, so totals, percentages and date ranges hold whatever the
 * code that fills them sets.
 */
using System;
using System.Collections.Generic;

namespace Model {
    [Serializable]
    public class BookOption {
        /// <summary>
        /// A parameterless constructor lets serializers and object initializers create the object;
        /// setting isRequired to false only restates the bool default.
        /// </summary>
        public BookOption() {
            isRequired = false;
        }

        /// <summary>
        /// Stores both strings exactly as passed, null included, with no validation; isRequired
        /// still starts false, so callers must set it afterwards for required options.
        /// </summary>
        public BookOption( string name , string controlName ) {
            this.name = name;
            this.controlName = controlName;
            isRequired = false;
        }

        public string name { get; set; }
        public string controlName { get; set; }
        public bool isRequired { get; set; }
    }

    [Serializable]
    public class CustomEvaluationInfo {
        public string CustomName { get; set; }
        /// <summary>
        /// Stored as a plain int, unlike OrderJudge.Type, which uses the JudgeType enum; moving
        /// between the two takes a cast, and any int is accepted here.
        /// </summary>
        public int JudgeType { get; set; }
    }

    [Serializable]
    public class Employ {
        public int ID { get; set; }
        public string Name { get; set; }
        public string Sex { get; set; }
        public string Phone { get; set; }
        public string Address { get; set; }
        public string Nation { get; set; }
        /// <summary>
        /// DateTime members are non-nullable, so a date never set reads as DateTime.MinValue rather
        /// than null; code testing for a missing date must compare against that value.
        /// </summary>
        public DateTime Birth { get; set; }
        public DateTime GraduateDate { get; set; }
        public string IDCard { get; set; }
        public string School { get; set; }
        public string Remark { get; set; }
        public string Worked { get; set; }
        public string Dept { get; set; }
        public double Base { get; set; }
        public double Other { get; set; }
        public string PInfo { get; set; }
        public string PHome { get; set; }
        public string OtherName { get; set; }
        public DateTime LeaveTime { get; set; }
        public DateTime CStartTime { get; set; }
        public DateTime CEndTime { get; set; }
        public DateTime HealthCardTime { get; set; }
        public string Duty { get; set; }
        public string HomePhone { get; set; }
        public string Email { get; set; }
        public string QQ { get; set; }
        public string ELevel { get; set; }
        public string NowAddress { get; set; }
        public string BigDept { get; set; }
        public DateTime StartTime { get; set; }
        public string SmallDept { get; set; }
        public int WorkKindID { get; set; }
        public double WorkDot { get; set; }
        public int UpOrDown { get; set; }
        public double Emoney { get; set; }
        public double ECredit { get; set; }
        /// <summary>
        /// IsGathering, IsManager and the other Is-prefixed members are ints rather than bools, so
        /// nothing limits them to two values.
        /// </summary>
        public int IsGathering { get; set; }
        public string EPayKind { get; set; }
        public int ECheckDay { get; set; }
        public int IsManager { get; set; }
    }

    [Serializable]
    public class EmployEvaluationInfo {
        public int EmployId {
            get;
            set;
        }
        public string EmployName {
            get;
            set;
        }
        public string Dept {
            get;
            set;
        }
        public int JudgeType {
            get;
            set;
        }
    }

    [Serializable]
    public class IncomingQC {
        public int ID { get; set; }
        public int MID { get; set; }
        public DateTime QCTime { get; set; }
        public int QCResult { get; set; }
        public int OperatorID { get; set; }
        public string Remark { get; set; }
        public int IsUpdate { get; set; }
        public int FirstInputID { get; set; }
        public int DPID { get; set; }
        /// <summary>
        /// Detail is not initialized, so it stays null until assigned; code must create the list
        /// before adding IQCDetail rows to it.
        /// </summary>
        public List<IQCDetail> Detail { get; set; }
    }

    [Serializable]
    public class IQCDetail {
        public int CID { get; set; }
        public string Content { get; set; }
        public int IsQualified { get; set; }
    }

    [Serializable]
    public class IQCStandard {
        public int CID { get; set; }
        public string Area { get; set; }
        public string Hospital { get; set; }
        public string BusinessMan { get; set; }
        public string QContent { get; set; }
        public int Total { get; set; }
        public int PassedNum { get; set; }
    }

    [Serializable]
    public class Mechanic {
        public int ID { get; set; }
        public string FactureNo { get; set; }
        public string HName { get; set; }
        public string DName { get; set; }
        public string PName { get; set; }
        public string PSex { get; set; }
        public int PAge { get; set; }
        public DateTime InputDate { get; set; }
        public DateTime AcceptDate { get; set; }
        public DateTime DeliverDate { get; set; }
        public string Remark { get; set; }
        /// <summary>
        /// Finished, IsVIP, IsFree, IsCancel and the other flag-like members are ints, so any
        /// integer is stored as given.
        /// </summary>
        public int Finished { get; set; }
        public DateTime FinishDate { get; set; }
        public double Sub { get; set; }
        public double Priced { get; set; }
        public string Area { get; set; }
        public int IsVIP { get; set; }
        public string BoxNo { get; set; }
        public string Material { get; set; }
        public double Num { get; set; }
        public double WasteNum { get; set; }
        public double Money { get; set; }
        public int IsPersonal { get; set; }
        /// <summary>
        /// As in Employ, unset DateTime members such as CountDate, CancelTime or ClearDate hold
        /// DateTime.MinValue.
        /// </summary>
        public DateTime CountDate { get; set; }
        public double RPrice { get; set; }
        public string Reason { get; set; }
        public string ProKind { get; set; }
        public int TryState { get; set; }
        public int ReDoKind { get; set; }
        public string FontColor { get; set; }
        public int IsFree { get; set; }
        public int IsCancel { get; set; }
        public DateTime CancelTime { get; set; }
        public string CancelReason { get; set; }
        public string ReDoReasonPerson { get; set; }
        public string BoxColor { get; set; }
        public DateTime SendTime { get; set; }
        public int NeedSend { get; set; }
        public string GetMan { get; set; }
        public string SendMan { get; set; }
        public string ReDoProcedure { get; set; }
        public string CustomNum { get; set; }
        public int ManuSequence { get; set; }
        public string Instruction { get; set; }
        public string OldNum { get; set; }
        public string CPayKind { get; set; }
        public double clinicPay { get; set; }
        public DateTime ClearDate { get; set; }
        public int IsOld { get; set; }
        public int IsUpload { get; set; }
        public DateTime IsUploadDate { get; set; }
    }

    [Serializable]
    public class OldDBReason {
        public string ReasonKind { get; set; }
        public string ReasonDept { get; set; }
        public string Reason { get; set; }
        public int IsExit { get; set; }
    }

    [Serializable]
    public class OrderJudge {
        public int OrderJudgeId { get; set; }
        public string OrderCode { get; set; }
        public string HName { get; set; }
        public string DName { get; set; }
        public DateTime JudgeTime { get; set; }
        /// <summary>
        /// When not set, Type holds JudgeType.未指定, because that member is the enum's zero value.
        /// </summary>
        public JudgeType Type { get; set; }
        public string Content { get; set; }
        public string Detail { get; set; }
    }

    [Serializable]
    public class Procedure {
        public int PID { get; set; }
        public string PName { get; set; }
        public int DID { get; set; }
        public string DName { get; set; }
    }

    [Serializable]
    public class ProductEvaluationInfo {
        public string ProductName {
            get;
            set;
        }
        public string ProductKind {
            get;
            set;
        }
        public int JudgeType {
            get;
            set;
        }
    }
    
    [Serializable]
    public class PublishNewsShot {
        public int Id { get; set; }
        public DateTime PublicNewsDate { get; set; }
        public string Title { get; set; }
    }

    /// <summary>
    /// Adds the body, a type string, an operator id and embedded binary items to the short form,
    /// which carries only Id, date and title.
    /// </summary>
    public class PublishNews : PublishNewsShot {
        public string Conent { get; set; }
        public string Type { get; set; }
        public int OperateId { get; set; }
        /// <summary>
        /// Starts as null; code that reads or adds items must handle or create the list first.
        /// </summary>
        public List<PublishNewsHyperTextData> HyperTextData {
            get;
            set;
        }
    }

    /// <summary>
    /// Pairs a block of raw bytes with a placeholder string; nothing here ties the placeholder to
    /// any text in PublishNews.Conent.
    /// </summary>
    public class PublishNewsHyperTextData {
        public byte[] Data { get; set; }

        public string Placeholder { get; set; }
    }

    [Serializable]
    public class IQCPercent {
        public int QCID { get; set; }
        public string Dept { get; set; }
        public string QCName { get; set; }
        /// <summary>
        /// 表格共计多少行
        /// </summary>
        public int Total { get; set; }
        /// <summary>
        /// 表格合格的数量
        /// </summary>
        public int PassedNum { get; set; }
        /// <summary>
        /// Nothing here keeps percent consistent with Total and PassedNum; the filling code
        /// computes it and has to deal with a Total of zero if it divides by it.
        /// </summary>
        public double percent { get; set; }
        /// <summary>
        /// 订单返工次数
        /// </summary>
        public int InnerReturnNum { get; set; }
        /// <summary>
        /// As with percent, InnerReturnPercent is stored and never derived from InnerReturnNum
        /// here.
        /// </summary>
        public double InnerReturnPercent { get; set; }
        public int AskQueNum { get; set; }
        /// <summary>
        /// 疑问百分比
        /// </summary>
        public double AskQuePercent { get; set; }
        /// <summary>
        /// 疑问返工总数
        /// </summary>
        public int AskQueReturnNum { get; set; }
        /// <summary>
        /// 疑问返工率
        /// </summary>
        public double AskQueReturnPercent { get; set; }
    }

    [Serializable]
    public class ReasonClass {
        public int ID { get; set; }
        public string ReasonClassName { get; set; }
        public string Remark { get; set; }
    }

    [Serializable]
    public class ReasonProcedure {
        public int ReasonID { get; set; }
        public int ProcedureID { get; set; }
        public string Remark { get; set; }
    }

    [Serializable]
    public class RecordPercent {
        public int RecorderID { get; set; }
        public string Dept { get; set; }
        public string RecorderName { get; set; }
        public int Total { get; set; }
        public int IncorrectNum { get; set; }
        /// <summary>
        /// Like IQCPercent.percent, this is a stored value; the class does not derive it from
        /// IncorrectNum and Total.
        /// </summary>
        public double percent { get; set; }
    }

    [Serializable]
    public class ReworkReason {
        public int ID { get; set; }
        public string ReasonClass { get; set; }
        public string Reason { get; set; }
        public int Inner { get; set; }
        /// <summary>
        /// outer is lower-case, unlike its sibling Inner; serializers that match names by case see
        /// it under that exact spelling.
        /// </summary>
        public int outer {
            get;
            set;
        }
        public string Remark { get; set; }
    }

    /// <summary>
    /// No check keeps From at or before To, and DisplayText is independent of both dates.
    /// </summary>
    public class TimeInterval {
        public DateTime From { get; set; }
        public DateTime To { get; set; }
        public string DisplayText { get; set; }
    }

    public class TimeIntervalGroup {
        /// <summary>
        /// Each group holds one interval plus an arbitrary payload.
        /// </summary>
        public TimeInterval TimeInterval { get; set; }
        /// <summary>
        /// Typed as object, so consumers must cast Data back to whatever type the producer stored.
        /// </summary>
        public object Data { get; set; }
        /// <summary>
        /// Child turns groups into a tree of any depth; it is null until assigned, so code walking
        /// the tree must treat null as having no children.
        /// </summary>
        public List<TimeIntervalGroup> Child { get; set; }
    }

    /// <summary>
    /// Only the first member has an explicit value, so the three members are 0, 1 and 2 in
    /// declaration order.
    /// </summary>
    public enum JudgeType {
        未指定 = 0,
        好评,
        差评
    }
}
