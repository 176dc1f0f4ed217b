/*
 * Combines Excel Range objects that mark insertion areas. Two groups of ranges can be joined by
 * union or by intersection, or a rectangle can be split into the parts another range does not
 * cover. The group methods first reduce each group according to the MergeRangeStyle, using
 * IntersectRange or NoRepeatRange, and then combine the two results. The AsList variants follow
 * the same path but end in NoRepeatRanges. The inverse methods build a 1-based 0/1 grid over the
 * big rectangle, mark the cells the small range covers, and hand the grid to Matrix.Block.Search.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.Office.Interop.Excel;
using System.Windows.Forms;

namespace VelnoMex.Utils
{
    public partial class RangeMergeHelper
    {
        /// <summary>
        /// 合并插入点区域，主要用于动态插入下的被动插入区域
        /// </summary>
        /// <param name="group1"></param>
        /// <param name="group2"></param>
        /// <param name="eachGroupMergeStyle">每一个组内的插入区域合并方式，如果是多组区域合并，组间区域合并方式只有并集</param>
        /// <returns></returns>
        public static Range UnionGroupRange(List<Range> group1, List<Range> group2, MergeRangeStyle eachGroupMergeStyle)
        {
            // A null or empty group yields null rather than the other group alone, so callers must
            // handle null even when one group has ranges.
            if (group1 == null || group2 == null) return null;
            if (group1.Count <= 0 || group2.Count <= 0) return null;
            if (eachGroupMergeStyle == MergeRangeStyle.Union)
            {
                //列表合并
                List<Range> lippList = new List<Range>();
                // With Union style both groups are concatenated and passed together, so there is
                // no separate per-group reduction step.
                lippList.AddRange(group1);
                lippList.AddRange(group2);
                return NoRepeatRange(lippList, MergeRangeStyle.Union);
            }
            else if (eachGroupMergeStyle == MergeRangeStyle.Intersect)
            {
                //本列的合并结果可能有多个区域
                Range g1Rng = IntersectRange(group1);//组内多个区域相交矩形已经归并在一起了
                Range g2Rng = IntersectRange(group2);
                // Each group is first collapsed by IntersectRange, then the two results are
                // joined, and that join between groups is always Union.
                List<Range> lippList = new List<Range>() { g1Rng, g2Rng };
                return NoRepeatRange(lippList, MergeRangeStyle.Union);//组间这里只能是并
            }
            // A style other than Union or Intersect falls through to null.
            return null;
        }

        /// <summary>
        /// Same checks and branches as UnionGroupRange, but the last step is NoRepeatRanges, so a
        /// list of ranges comes back instead of one Range.
        /// </summary>
        public static List<Range> UnionGroupRangeAsList(List<Range> group1, List<Range> group2, MergeRangeStyle eachGroupMergeStyle)
        {
            if (group1 == null || group2 == null) return null;
            if (group1.Count <= 0 || group2.Count <= 0) return null;
            if (eachGroupMergeStyle == MergeRangeStyle.Union)
            {
                //列表合并
                List<Range> lippList = new List<Range>();
                lippList.AddRange(group1);
                lippList.AddRange(group2);
                return NoRepeatRanges(lippList, MergeRangeStyle.Union);
            }
            else if (eachGroupMergeStyle == MergeRangeStyle.Intersect)
            {
                //本列的合并结果可能有多个区域
                Range g1Rng = IntersectRange(group1);//组内多个区域相交矩形已经归并在一起了
                Range g2Rng = IntersectRange(group2);
                List<Range> lippList = new List<Range>() { g1Rng, g2Rng }; 
                return NoRepeatRanges(lippList, MergeRangeStyle.Union);//组间这里只能是并
            }
            return null;
        }

        /// <summary>
        /// 相交组区域，主要用于关键字横纵插入下的插入区域并集
        /// </summary>
        /// <param name="group1"></param>
        /// <param name="group2"></param>
        /// <param name="eachGroupMergeStyle"></param>
        /// <returns></returns>
        public static Range IntersectGroupRange(List<Range> group1, List<Range> group2, MergeRangeStyle eachGroupMergeStyle)
        {
            if (group1 == null || group2 == null) return null;
            if (group1.Count <= 0 || group2.Count <= 0) return null;
            if (eachGroupMergeStyle == MergeRangeStyle.Union)
            {
                //返回复合区域，分别合并。一共相交组区域1
                Range g1ResultRng = NoRepeatRange(group1, MergeRangeStyle.Union);
                Range g2ResultRng = NoRepeatRange(group2, MergeRangeStyle.Union);
                // Each group is merged on its own by Union first, and only then are the two
                // per-group results passed together with Intersect style.
                List<Range> mrgRngList = new List<Range>() { g1ResultRng, g2ResultRng };
                return NoRepeatRange(mrgRngList, MergeRangeStyle.Intersect);
            }
            else if (eachGroupMergeStyle == MergeRangeStyle.Intersect)
            {
                Range g1Rng = IntersectRange(group1);//组内多个区域相交矩形已经归并在一起了
                Range g2Rng = IntersectRange(group2);
                List<Range> lippList = new List<Range>() { g1Rng, g2Rng };
                return NoRepeatRange(lippList, MergeRangeStyle.Intersect);//组间相交也是合理的
            }
            return null;
        }

        /// <summary>
        /// List-returning twin of IntersectGroupRange, with the same null handling and branches,
        /// ending in NoRepeatRanges.
        /// </summary>
        public static List<Range> IntersectGroupRangeAsList(List<Range> group1, List<Range> group2, MergeRangeStyle eachGroupMergeStyle)
        {
            if (group1 == null || group2 == null) return null;
            if (group1.Count <= 0 || group2.Count <= 0) return null;
            if (eachGroupMergeStyle == MergeRangeStyle.Union)
            {
                //返回复合区域，分别合并。一共相交组区域1
                Range g1ResultRng = NoRepeatRange(group1, MergeRangeStyle.Union);
                Range g2ResultRng = NoRepeatRange(group2, MergeRangeStyle.Union);
                List<Range> mrgRngList = new List<Range>() { g1ResultRng, g2ResultRng };
                return NoRepeatRanges(mrgRngList, MergeRangeStyle.Intersect);
            }
            else if (eachGroupMergeStyle == MergeRangeStyle.Intersect)
            {
                Range g1Rng = IntersectRange(group1);//组内多个区域相交矩形已经归并在一起了
                Range g2Rng = IntersectRange(group2);
                List<Range> lippList = new List<Range>() { g1Rng, g2Rng };
                return NoRepeatRanges(lippList, MergeRangeStyle.Intersect);//组间相交也是合理的
            }
            return null;
        }



        /// <summary>
        /// 求在大矩形中去除小区域占用的部分，返回剩余的部分，如果需要将多个小区域去除不如改成计算小区域占用的单元格，再计算占用的并集的逆
        /// </summary>
        /// <param name="bigRectRng"></param>
        /// <param name="smallRng"></param>
        /// <returns></returns>
        public static List<Range> InverseRange(Range bigRectRng, Range smallRng)
        {
            // The list is created before the null check, so null input gives an empty list, not
            // null.
            List<Range> retRngList = new List<Range>();
            if (bigRectRng == null || smallRng == null) return retRngList;
            Int32 rowsCount = bigRectRng.Rows.Count;
            Int32 colsCount = bigRectRng.Columns.Count;

            // The grid is one larger in each dimension so indexes run 1..rowsCount and
            // 1..colsCount like Excel's Cells, leaving row 0 and column 0 unused; 0 means not
            // covered by smallRng.
            int[,] rect = new int[rowsCount + 1, colsCount + 1];
            for (int r = 1; r <= rowsCount; r++)
            {
                for (int c = 1; c <= colsCount; c++)
                {
                    rect[r, c] = 0;
                }
            }
            // The big range's top-left worksheet row and column turn small-area positions into
            // offsets inside the grid.
            int addrBaseRow = bigRectRng.Row;
            int addrBaseCol = bigRectRng.Column;

            RECT tmprect;
            // Each area of a multi-area smallRng is marked in turn. Example: big B2:E5 (Row 2,
            // Column 2) with area C3:D4 gives left 3-2+1=2, right 2+2-1=3, top 2 and bottom 3, so
            // grid cells [2..3, 2..3] become 1.
            foreach (Range smallTmp in smallRng.Areas)
            {
                tmprect.left = smallTmp.Column - addrBaseCol + 1;
                tmprect.right = tmprect.left + smallTmp.Columns.Count - 1;
                tmprect.top = smallTmp.Row - addrBaseRow + 1;
                tmprect.bottom = tmprect.top + smallTmp.Rows.Count - 1;

                for (int r = tmprect.top; r <= tmprect.bottom; r++)
                {
                    for (int c = tmprect.left; c <= tmprect.right; c++)
                    {
                        // Offsets outside the grid are skipped, including zero or negative ones
                        // for areas above or left of the big range, so smallRng may overlap it or
                        // lie partly outside it.
                        if (r >= 1 && r <= rowsCount && c >= 1 && c <= colsCount) rect[r, c] = 1;
                    }
                }
            }

            Worksheet ws = bigRectRng.Worksheet;
            VelnoMex.Utils.Matrix.Block resolve = new VelnoMex.Utils.Matrix.Block();
            // Search gets the grid with 0 as its second argument, and each rectangle it returns is
            // read as 1-based top, left, bottom and right offsets within bigRectRng.
            List<VelnoMex.Utils.Matrix.MRect> searchrect = resolve.Search(rect, 0);
            foreach (VelnoMex.Utils.Matrix.MRect s in searchrect)
            {
                // Cells is indexed relative to bigRectRng, so the offsets map back to its cells,
                // and the two corners then span a range on the same worksheet.
                Range sf = (Range)bigRectRng.Cells[s.top, s.left];
                Range sl = (Range)bigRectRng.Cells[s.bottom, s.right];
                Range result_rng = ws.Range[sf, sl];
                retRngList.Add(result_rng);
            }
            return retRngList;
        }

        /// <summary>
        /// Builds the grid the same way as InverseRange but returns Search's MRect list directly,
        /// so coordinates are offsets inside bigRectRng, not worksheet rows and columns; null input
        /// gives an empty list.
        /// </summary>
        public static List<VelnoMex.Utils.Matrix.MRect> InverseRangeRect(Range bigRectRng, Range smallRng)
        {
            List<VelnoMex.Utils.Matrix.MRect> resultRectList = new List<VelnoMex.Utils.Matrix.MRect>();
            if (bigRectRng == null || smallRng == null) return resultRectList;
            Int32 rowsCount = bigRectRng.Rows.Count;
            Int32 colsCount = bigRectRng.Columns.Count;

            int[,] rect = new int[rowsCount + 1, colsCount + 1];
            for (int r = 1; r <= rowsCount; r++)
            {
                for (int c = 1; c <= colsCount; c++)
                {
                    rect[r, c] = 0;
                }
            }
            int addrBaseRow = bigRectRng.Row;
            int addrBaseCol = bigRectRng.Column;

            RECT tmprect;
            foreach (Range smallTmp in smallRng.Areas)
            {
                tmprect.left = smallTmp.Column - addrBaseCol + 1;
                tmprect.right = tmprect.left + smallTmp.Columns.Count - 1;
                tmprect.top = smallTmp.Row - addrBaseRow + 1;
                tmprect.bottom = tmprect.top + smallTmp.Rows.Count - 1;

                for (int r = tmprect.top; r <= tmprect.bottom; r++)
                {
                    for (int c = tmprect.left; c <= tmprect.right; c++)
                    {
                        if (r >= 1 && r <= rowsCount && c >= 1 && c <= colsCount) rect[r, c] = 1;
                    }
                }
            }
            VelnoMex.Utils.Matrix.Block resolve = new VelnoMex.Utils.Matrix.Block();//调用匹配的底层算法
            return resolve.Search(rect, 0);
        }
    }
}
