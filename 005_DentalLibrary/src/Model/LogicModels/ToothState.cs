/*
 * Bit flags that can combine, so Selected plus Missing is stored as 5.
 */
using System;

namespace Model.LogicModels
{
    [Flags]
    public enum ToothState
    {
        None=0, Selected=1, Pontic=2, Missing=4, Virtual=8, Doubled=16
    }
}
