/*
 * Holds one patient as HisInterfaceAdapter fills it from JB01 reply rows. Every field is a string,
 * Age is kept apart from its AgeUnit, and Sex is already mapped to 男, 女 or 其它.
 */
using System;

namespace QueryInterface.Model
{
    [Serializable]
    public class Patient
    {
        public string ID { get; set; }
        public string CardID { get; set; }
        public string HospitalNo { get; set; }
        public string Name { get; set; }
        /// <summary>性别：男 或 女 或 其它</summary>
        public string Sex { get; set; }
        public string Age { get; set; }
        public string AgeUnit { get; set; }
        public string ApplyDept { get; set; }
        public string ApplyDeptName { get; set; }
        public string Phone { get; set; }
        public string Doctor { get; set; }
        public string DoctorDept { get; set; }
    }
}
