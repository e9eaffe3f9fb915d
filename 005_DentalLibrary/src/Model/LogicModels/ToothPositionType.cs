/*
 * FDI has the value 6, its four suffixed variants use 1 to 4, and General is -1.
 */
namespace Model.LogicModels
{
    public enum ToothPositionType
    {
        NotSet=0, 
        General=-1,
        FDI=6, FDI_LT=1, FDI_RT=2, FDI_LB=4, FDI_RB=3
    }
}
