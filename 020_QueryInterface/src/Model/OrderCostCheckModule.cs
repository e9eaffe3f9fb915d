namespace QueryInterface.Model
{
    /// <summary>
    /// 费用审核搜索状态
    /// </summary>
    public enum OrderCostCheckAuditingState
    {
        /// <summary>
        /// 0 means no audit filter is chosen.
        /// </summary>
        未选择 = 0,
        已审核 = 1,
        未审核 = 2
    }
    /// <summary>
    /// 费用审核中，数据库
    /// </summary>
    public enum DataSourceName
    {
        /// <summary>
        /// Marks which source a listed patient row came from.
        /// </summary>
        His数据库,
        恒久数据库
    }

}
