/*
 * The five values take default numbering, so Null is 0 and BusinessMan is 4.
 */
namespace IQCAnalyser
{
    /// <summary>
    /// 按质检标准分析时选中的分组方式
    /// </summary>
    public enum RadioSelected
    {
        Null,
        All,
        Hospital,
        Area,
        BusinessMan
    }
}
