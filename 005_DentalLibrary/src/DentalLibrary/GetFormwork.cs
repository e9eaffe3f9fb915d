namespace DentalLibrary
{
    /// <summary>
    /// 套打模板：draws one order through the template the model names (mbid) on its Graphics,
    /// read over ClassAddControl.ConnStr.
    /// </summary>
    public class GetFormwork
    {
        /// <summary>
        /// 外返单: the order with its outer-rework values.
        /// </summary>
        public void OrderDirect(GetMBModel mdl, PrintOrderModel md, PrintRedoModel redo)
        {
            System.Collections.Generic.Dictionary<string, string> values = PrintTemplate.orderValues(md);
            PrintTemplate.addRedoValues(values, redo);
            PrintTemplate.load(ClassAddControl.ConnStr, mdl.Mbid).draw(mdl.gpi, values, PrintTemplate.productLines(md), 1);
        }

        /// <summary>
        /// 内返单: the order with the internal-rework values of internalModel (a
        /// PrintInternalModel: InternalReason, InternalDepartmentName, ...).
        /// </summary>
        public void OrderDirect(GetMBModel mdl, PrintOrderModel md, object internalModel)
        {
            System.Collections.Generic.Dictionary<string, string> values = PrintTemplate.orderValues(md);
            PrintTemplate.addInternalValues(values, internalModel);
            PrintTemplate.load(ClassAddControl.ConnStr, mdl.Mbid).draw(mdl.gpi, values, PrintTemplate.productLines(md), 1);
        }
    }
}
