using Microsoft.Office.Interop.Excel;
using VelnoMex.Component;

namespace VelnoMex.AITool
{
    /// <summary>010's range checks in the extension form 003's forms call them in.</summary>
    public static class RangeExtensions
    {
        public static Range GetRangeValid(this Range range) => RangeHelper.GetRangeValid(range);

        public static bool CheckCommCondition(this Range range) => CheckXl.CheckCommCondition(range);

        public static bool CheckIsMatch(this Range range, params CheckCond[] checkTypes) => CheckXl.CheckIsMatch(range, checkTypes);
    }
}
