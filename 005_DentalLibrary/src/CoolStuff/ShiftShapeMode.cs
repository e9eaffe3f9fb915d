/*
 * Single-edge stretches use separate bits, so each corner value is the OR of two edges, and Move
 * has its own bit.
 */
namespace CoolStuff
{
    internal enum ShiftShapeMode
    {
        None = 0, 
        StretchLeft = 1, 
        StretchTop = 2, 
        StretchRight = 4, 
        StretchBottom = 8, 
        Move = 16,

        StretchLeftTop = 1 | 2,
        StretchTopRight = 2 | 4,
        StretchLeftBottom = 1 | 8,
        StretchRightBottom = 4 | 8,

    }
}
