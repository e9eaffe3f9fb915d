namespace SydeDex
{
    /// <summary>
    /// 内部打印数据的格式
    /// </summary>
    public class PrintInternalModel
    {
        /// <summary>
        /// 返工单类型
        /// </summary>
        private string internalredokind;

        /// <summary>
        /// 返工原因：责任人
        /// </summary>
        private string internalReasonPerson;

        /// <summary>
        /// 返工责任部门
        /// </summary>
        private string internalDepartmentName;

        /// <summary>
        /// 返工原因
        /// </summary>
        private string internalReason;

        /// <summary>
        /// 返工流程
        /// </summary>
        private string internalProcessName;

        /// <summary>
        /// 操作人
        /// </summary>
        private string internalEmployeeName;

        /// <summary>
        /// 牙位
        /// </summary>
        private string internalTeethPosition;

        /// <summary>
        /// 操作时间
        /// </summary>
        private string internalDateTime;

        /// <summary>
        /// 返工单类型
        /// </summary>
        public string InternalRedoKind
        {
            // All rework-slip fields are plain strings that start null; getters return exactly
            // what was set, with no trimming or defaulting.
            get { return internalredokind; }
            set { internalredokind = value; }
        }

        /// <summary>
        /// 返工原因：责任人
        /// </summary>
        public string InternalReasonPerson
        {
            // This is the person held responsible, separate from InternalEmployeeName, who
            // performed the operation.
            get { return internalReasonPerson; }
            set { internalReasonPerson = value; }
        }

        /// <summary>
        /// 返工责任部门
        /// </summary>
        public string InternalDepartmentName
        {
            get { return internalDepartmentName; }
            set { internalDepartmentName = value; }
        }

        /// <summary>
        /// 返工原因
        /// </summary>
        public string InternalReason
        {
            get { return internalReason; }
            set { internalReason = value; }
        }

        /// <summary>
        /// 返工流程
        /// </summary>
        public string InternalProcessName
        {
            get { return internalProcessName; }
            set { internalProcessName = value; }
        }

        /// <summary>
        /// 操作人
        /// </summary>
        public string InternalEmployeeName
        {
            get { return internalEmployeeName; }
            set { internalEmployeeName = value; }
        }

        /// <summary>
        /// 牙位
        /// </summary>
        public string InternalTeethPosition
        {
            // Teeth positions are one string here, unlike the array in Product.TPosition, so any
            // list must already be joined by the caller.
            get { return internalTeethPosition; }
            set { internalTeethPosition = value; }
        }

        /// <summary>
        /// 操作时间
        /// </summary>
        public string InternalDateTime
        {
            // The time is stored as text, not DateTime; its format is whatever the caller wrote,
            // and nothing here parses or checks it.
            get { return internalDateTime; }
            set { internalDateTime = value; }
        }
    }
}
