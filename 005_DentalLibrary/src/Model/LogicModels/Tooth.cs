namespace Model.LogicModels
{
    /// <summary>
    /// A tooth of an order line (004's OrderDetailProduct.Tooth). Its callers only hold it, so it
    /// carries no members yet.
    /// </summary>
    public class Tooth
    {
    }
}
