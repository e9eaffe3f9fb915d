namespace DentalLibrary
{
    /// <summary>
    /// 返工打印数据：the rework values an outer-redo slip prints.
    /// </summary>
    public class PrintRedoModel
    {
        /// <summary>返工责任部门</summary>
        public string Dept { get; set; }
        /// <summary>返工责任人</summary>
        public string Ename { get; set; }
        /// <summary>上次制作人</summary>
        public string Lastpreson { get; set; }
        /// <summary>下一部门</summary>
        public string NextDept { get; set; }
        /// <summary>原订单号</summary>
        public string OldOrder { get; set; }
        /// <summary>返工类型</summary>
        public string RedoKind { get; set; }
        /// <summary>返工原因</summary>
        public string RedoReason { get; set; }
        /// <summary>返工备注</summary>
        public string RedoRemark { get; set; }
    }
}
