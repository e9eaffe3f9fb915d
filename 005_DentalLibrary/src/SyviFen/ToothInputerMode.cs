/*
 * Normal is 0 and ModifiyOrRemoveOnly is 1, following default enum numbering.
 */
using Model.LogicModels;

namespace SyviFen
{
    public enum ToothInputerMode
    {
        Normal, ModifiyOrRemoveOnly
    }
}
