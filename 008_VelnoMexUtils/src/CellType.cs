/*
 * Lists cell kinds as fixed integer codes from zero to 0xE. The typed Constant_ and Formula_
 * entries follow their plain Constant and Formula entries.
 */
using VelnoMex.Constant;

namespace VelnoMex.Utils
{
    public enum CellType
    {
        None = 0x0,
        BlankCell = 0x1,
        VisibleCell = 0x2,
        HiddenCell = 0x3,
        CommentCell = 0x4,
        Constant = 0x5,
        Constant_Error = 0x6,
        Constant_Logic = 0x7,
        Constant_Number = 0x8,
        Constant_Text = 0x9,
        Formula = 0xA,
        Formula_Error = 0xB,
        Formula_Logic = 0xC,
        Formula_Number = 0xD,
        Formula_Text = 0xE
    }
}
