/*
 * Excel worksheet functions registered through Excel-DNA under the FF. prefix: totals and cell
 * counts for merged blocks, labelling a number by the first of up to eight "low,high,label" ranges
 * that holds it, summing every Nth row or column of a block, random sampling, unique-value
 * extraction, vertical stacking and multi-key sorting. Invalid arguments are mostly answered with
 * Excel error values such as #N/A or #VALUE!. The merged-cell functions turn references into COM
 * Range objects and call worksheet functions through the shared application object. The row and
 * column sums call Excel's SUM through the C API, one slice at a time. IsInSection serves only
 * NumSection, and CompareValues supplies the ordering for Sort.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ExcelDna.Integration;
using VelnoMex.UDF.Comm;

namespace VelnoMex.UDF.UDF
{
    /// <summary>
    /// 公式计算
    /// </summary>
    public class UDF_Calculate
    {
        /// <summary>
        /// 合并单元格求和
        /// </summary>
        /// <param name="numArea">数值单元格区域，不能有合并单元格</param>
        /// <param name="area">合并单元格区域</param>
        /// <returns></returns>
        [ExcelFunction(Name = @"FF.MergeSum",
            IsMacroType = true,
            IsVolatile = false,
            Description = "合并单元格求和",
            Category = "示例插件-扩展函数")]
        public static object MergeSum(
            [ExcelArgument(Name = "数值单元格",
            AllowReference = true,
            Description = "要求和的单元格区域，此区域没有合并单元格")] object numArea,
            [ExcelArgument(Name = "参照的合并单元格",
            AllowReference = true,
            Description = "根据此单元格的合并范围，对数值单元格进行求和")] object area
            )
        {
            //参数检验
            if (DnaHelper.IsMissOrEmpty(numArea))
            {
                // A missing or empty numeric range gives #N/A. Every failed check in MergeSum
                // returns that same error, so the result does not show which argument was
                // rejected.
                return ExcelError.ExcelErrorNA;
            }
            if (DnaHelper.IsMissOrEmpty(area))
            {
                return ExcelError.ExcelErrorNA;
            }

            // Both arguments must be sheet references, which AllowReference = true delivers as
            // ExcelReference. A literal value or array fails the cast and gives #N/A.
            var Loc = area as ExcelReference;
            if (Loc == null)
            {
                return ExcelError.ExcelErrorNA;
            }
            var numLoc = numArea as ExcelReference;
            if (numLoc == null)
            {
                return ExcelError.ExcelErrorNA;
            }

            // The references are converted to COM Range objects so that MergeCells and MergeArea
            // can be read. ExcelReference itself does not carry merge information.
            var orgRg = DnaHelper.ReferenceToRange(Loc);
            if (orgRg == null)
            {
                return ExcelError.ExcelErrorNA;
            }

            var numRg = DnaHelper.ReferenceToRange(numLoc);
            if (numRg==null)
            {
                return ExcelError.ExcelErrorNA;
            }

            //该单元格没有合并单元，直接求和返回
            if (!(bool)orgRg.MergeCells)
            {
                // When the reference cell is not merged, the whole numeric range is summed as
                // given, with no resizing.
                return GLB.XlApp.WorksheetFunction.Sum(numRg);
            }

            // MergeArea is the full merged block that holds the reference cell, e.g. A2:A4 when
            // area is A2.
            var merageRg = orgRg.MergeArea;

            //判断是否为合并区域的第一个单元格，不是则忽略
            if (((Microsoft.Office.Interop.Excel.Range)merageRg.Cells[1, 1]).get_Address() != ((Microsoft.Office.Interop.Excel.Range)orgRg.Cells[1, 1]).get_Address())
            {
                // Only the top-left cell of a merged block shows the total. A formula filled down
                // beside the other cells of the block returns an empty string, so the block's sum
                // appears once. For area A3 inside the merge A2:A4, the addresses $A$2 and $A$3
                // differ and the result is blank.
                return "";
            }
            else
            {
                // The numeric range is resized from its own top-left cell to the merged block's
                // shape. For example, numArea B2 with the merge A2:A4 (3 rows, 1 column) becomes
                // B2:B4. numArea therefore has to start on the block's first row for the rows to
                // line up.
                var numRg2 = numRg.get_Resize(merageRg.Rows.Count, merageRg.Columns.Count);
                return GLB.XlApp.WorksheetFunction.Sum(numRg2);
            }

        }

        /// <summary>
        /// 合并单元格的包含的单元格的个数
        /// </summary>
        /// <param name="area">合并单元格区域</param>
        /// <returns></returns>
        [ExcelFunction(Name = @"FF.MergeCellsCount",
            IsMacroType = true,
            IsVolatile = false,
            Description = "合并单元格中单元格的个数",
            Category = "示例插件-扩展函数")]
        public static object MergeCellsCount(
            [ExcelArgument(Name = "合并单元格",
            AllowReference = true,
            Description = "合并单元格")] object area
            )
        {
            //参数检验
            if (DnaHelper.IsMissOrEmpty(area))
            {
                return ExcelError.ExcelErrorNA;
            }

            // This uses the same reference and COM conversion checks as MergeSum. Anything that is
            // not a sheet reference gives #N/A.
            var Loc = area as ExcelReference;
            if (Loc == null)
            {
                return ExcelError.ExcelErrorNA;
            }

            var orgRg = DnaHelper.ReferenceToRange(Loc);
            if (orgRg == null)
            {
                return ExcelError.ExcelErrorNA;
            }

            //该单元格没有合并单元，直接返回单元格个数
            if (!(bool)orgRg.MergeCells)
            {
                // Without merging, the count is the number of cells in the referenced range
                // itself, e.g. 6 for A1:B3.
                return orgRg.Cells.Count;
            }

            var merageRg = orgRg.MergeArea;

            //判断是否为合并区域的第一个单元格，不是则忽略

            if (((Microsoft.Office.Interop.Excel.Range)merageRg.Cells[1, 1]).get_Address() != ((Microsoft.Office.Interop.Excel.Range)orgRg.Cells[1, 1]).get_Address())
            {
                // Cells other than the block's top-left one return an empty string, so a
                // filled-down formula reports the block size only once.
                return "";
            }
            else
            {
                // For the merge A2:A4 referenced at A2, this returns 3.
                return merageRg.Cells.Count;
            }

        }

        /// <summary>
        /// 数值区间判断，如0到59:不及格，60到79:一般
        /// </summary>
        /// <param name="orgValue"></param>
        /// <param name="sp1">格式如“0,59,不及格”</param>
        /// <param name="sp2">格式如“0,59,不及格”</param>
        /// <param name="sp3">格式如“0,59,不及格”</param>
        /// <param name="sp4">格式如“0,59,不及格”</param>
        /// <param name="sp5">格式如“0,59,不及格”</param>
        /// <param name="sp6">格式如“0,59,不及格”</param>
        /// <param name="sp7">格式如“0,59,不及格”</param>
        /// <param name="sp8">格式如“0,59,不及格”</param>
        /// <returns></returns>
        [ExcelFunction(Name = @"FF.NumSection",
            IsVolatile = false,
            Description = "数值区间判断，例子如0到59:不及格，60到79:一般",
            Category = "示例插件-扩展函数")]
        public static object NumSection(
            [ExcelArgument(Name = "要判断的数值", Description = "输入数值或选一个单元格，如98")] object orgValue,
            [ExcelArgument(Name = "区间1", Description = "设置区间，格式如\"0,59,不及格\"，不能放空")] string sp1,
            [ExcelArgument(Name = "区间2", Description = "设置区间，格式如\"0,59,不及格\"，可放空")] string sp2 = "",
            [ExcelArgument(Name = "区间3", Description = "设置区间，格式如\"0,59,不及格\"，可放空")] string sp3 = "",
            [ExcelArgument(Name = "区间4", Description = "设置区间，格式如\"0,59,不及格\"，可放空")] string sp4 = "",
            [ExcelArgument(Name = "区间5", Description = "设置区间，格式如\"0,59,不及格\"，可放空")] string sp5 = "",
            [ExcelArgument(Name = "区间6", Description = "设置区间，格式如\"0,59,不及格\"，可放空")] string sp6 = "",
            [ExcelArgument(Name = "区间7", Description = "设置区间，格式如\"0,59,不及格\"，可放空")] string sp7 = "",
            [ExcelArgument(Name = "区间8", Description = "设置区间，格式如\"0,59,不及格\"，可放空")] string sp8 = "")
        {
            //参数检验
            if (DnaHelper.IsMissOrEmpty(orgValue))
            {
                return ExcelError.ExcelErrorNA;
            }
            // Only the first section is required. Sections 2 to 8 default to empty strings, which
            // IsInSection treats as no match.
            if (DnaHelper.IsMissOrEmpty(sp1))
            {
                return ExcelError.ExcelErrorNA;
            }

            if (!NumericHelper.IsNumeric(orgValue))
            {
                return ExcelError.ExcelErrorNA;
            }
            double v = Convert.ToDouble(orgValue);
            string rst = "";

            // Sections are tried strictly in argument order and the first match wins, so
            // overlapping ranges resolve to the earlier one. For 65 with "0,59,..." then
            // "60,79,...", the first fails (65 > 59) and the second label is returned.
            rst = IsInSection(sp1, v);
            if (!string.IsNullOrEmpty(rst))
            {
                return rst;
            }

            rst = IsInSection(sp2, v);
            if (!string.IsNullOrEmpty(rst))
            {
                return rst;
            }


            rst = IsInSection(sp3, v);
            if (!string.IsNullOrEmpty(rst))
            {
                return rst;
            }


            rst = IsInSection(sp4, v);
            if (!string.IsNullOrEmpty(rst))
            {
                return rst;
            }


            rst = IsInSection(sp5, v);
            if (!string.IsNullOrEmpty(rst))
            {
                return rst;
            }


            rst = IsInSection(sp6, v);
            if (!string.IsNullOrEmpty(rst))
            {
                return rst;
            }


            rst = IsInSection(sp7, v);
            if (!string.IsNullOrEmpty(rst))
            {
                return rst;
            }


            rst = IsInSection(sp8, v);
            if (!string.IsNullOrEmpty(rst))
            {
                return rst;
            }
            // No section matched, so the cell shows an empty string. For example, 59.5 falls in
            // neither "0,59" nor "60,79": both bounds are inclusive, and the gap between 59 and 60
            // is not covered.
            return "";
        }

        /// <summary>
        /// Parses one "low,high,label" text and returns the label when low &lt;= v &lt;= high, with
        /// both ends inclusive. A miss returns an empty string, as does any other shape: empty
        /// text, anything other than exactly three comma-separated parts, or non-numeric bounds. A
        /// label containing a comma splits into four parts and never matches. An empty label looks
        /// the same to NumSection as a miss.
        /// </summary>
        private static string IsInSection(string txt, double v)
        {
            if (!string.IsNullOrEmpty(txt))
            {
                var sp = txt.Split(',');
                if (sp.Length == 3)
                {
                    if (NumericHelper.IsNumeric(sp[0]) && NumericHelper.IsNumeric(sp[1]))
                    {
                        // Low and high are not reordered, so a section such as "79,60,x" matches
                        // no value.
                        if (v >= Convert.ToDouble(sp[0]) && v <= Convert.ToDouble(sp[1]))
                        {
                            return sp[2];
                        }
                    }
                }

            }
            return "";
        }

        /// <summary>
        /// 隔行求和
        /// </summary>
        /// <param name="area">单元格区域</param>
        /// <param name="startRowIndex">哪行开始求和，从1开始</param>
        /// <param name="interval_row">表示隔几行求和，隔几行求和与输入的数量相同，就是全部行求和</param>
        /// <returns></returns>
        [ExcelFunction(Name = @"FF.SumRowX",
            IsVolatile = false,
            Description = "隔行求和",
            Category = "示例插件-扩展函数")]
        public static object SumRowX(
            [ExcelArgument(Name = "数据区域",
            AllowReference = true,
            Description = "选择单元格区域")] object area,
            [ExcelArgument(Name = "第一个求和行",
            AllowReference = true,
            Description = "哪行开始求和，从1开始")] object startRowIndex,
            [ExcelArgument(Name = "隔几行求和", Description = "间隔几行进行求和")] int interval_row = 1
            )
        {
            //检查参数
            var loc = area as ExcelReference;
            // area must be a sheet reference; a literal array gives #N/A.
            if (loc == null)
            {
                return ExcelError.ExcelErrorNA;
            }

            // The loop step is interval_row + 1, so 0 sums every row and 1 sums every other row.
            // Negatives are rejected because they would make the step zero or less.
            if (interval_row < 0)
            {
                return ExcelError.ExcelErrorValue;
            }

            //第一个行坐标，从1开始
            int startIndex = 1;
            // Because AllowReference is set, a cell given as the start arrives as an
            // ExcelReference and its row position is used, not its content. A typed number takes
            // the next branch.
            var xlrStart = startRowIndex as ExcelReference;

            //输入的值必须大于等于1，小于等于loc中行的总行数
            if (xlrStart != null)
            {
                // ExcelReference rows are zero-based, so + 1 gives sheet row numbers. For area
                // rows 5 to 14 (RowFirst 4, RowLast 13) and a start cell on row 7, rwczc is 7 and
                // startIndex is 7 - 5 + 1 = 3, the area's third row.
                int rwczc = xlrStart.RowFirst + 1;
                if (rwczc >= loc.RowFirst + 1 && rwczc <= loc.RowLast + 1)
                {
                    startIndex = rwczc - (loc.RowFirst + 1) + 1;
                }
                else
                {
                    // A start cell outside the area's rows gives #VALUE!.
                    return ExcelError.ExcelErrorValue;
                }
            }
            else if (startRowIndex is double startOrg)
            {
                // A typed start is a 1-based row within area, truncated by the cast, so 2.9 means
                // row 2. It must lie between 1 and the area's row count.
                startIndex = (int)startOrg;
                if (startIndex <= 0 || startIndex > (loc.RowLast - loc.RowFirst + 1))
                {
                    return ExcelError.ExcelErrorValue;
                }
            }
            else
            {
                // Text, booleans or any other start value give #VALUE!.
                return ExcelError.ExcelErrorValue;
            }

            double sum = 0;
            // With 10 rows, start 3 and interval 1, the loop visits rows 3, 5, 7 and 9 of the
            // area.
            for (int rwc = startIndex; rwc <= (loc.RowLast - loc.RowFirst + 1); rwc += (interval_row + 1))
            {
                // Converts the 1-based area row back to a zero-based sheet row. The slice spans
                // every column of area on the same sheet.
                int rowIndex = loc.RowFirst + rwc - 1;
                //单元格的选区
                var cellLocation = new ExcelReference(rowIndex, rowIndex, loc.ColumnFirst, loc.ColumnLast, loc.SheetId);

                //进行求和
                try
                {
                    // Excel's own SUM is applied to the one-row slice, so text and empty cells are
                    // skipped exactly as SUM skips them.
                    object SumR = XlCall.Excel(XlCall.xlfSum, cellLocation);
                    // The result is added only when SUM returns a double. An error result ends the
                    // whole call, and the partial total is discarded.
                    if (SumR is double dValue)
                    {
                        sum += dValue;
                    }
                    else if (SumR is ExcelError er)
                    {
                        //出错，则停止求和，直接返回出错的消息
                        return er;
                    }
                }
                catch (XlCallException xe)
                {
                    // A failed C API call puts its exception message into the cell as text, not as
                    // an error value.
                    return xe.Message;
                }
            }
            // The total of all visited rows is returned as a number.
            return sum;

        }


        /// <summary>
        /// 对数据区域隔列求和
        /// </summary>
        /// <param name="area">求和区域</param>
        /// <param name="startColIndex">第一求和列，从1开始</param>
        /// <param name="interval_col">隔几列求和，其实就是步长，0时全部列求和，即求和列的间隔，2的意思是从开始列起每隔2列求和</param>
        /// <returns></returns>
        [ExcelFunction(Name = @"FF.SumColX",
            IsVolatile = false,
            Description = "隔列求和",
            Category = "示例插件-扩展函数")]
        public static object SumColX(
            [ExcelArgument(Name = "数据区域",
            AllowReference = true,
            Description = "选择单元格区域")] object area,
            [ExcelArgument(Name = "第一个求和列",
            AllowReference = true,
            Description = "哪列开始求和，从1开始")] object startColIndex,
            [ExcelArgument(Name = "隔几列求和", Description = "间隔几列进行求和")] int interval_col = 1
            )
        {

            //检查参数
            var loc = area as ExcelReference;
            // area must be a sheet reference, as in SumRowX.
            if (loc == null)
            {
                return ExcelError.ExcelErrorNA;
            }

            // The step is interval_col + 1: 0 sums every column, and 2 takes one column then skips
            // two.
            if (interval_col < 0)
            {
                return ExcelError.ExcelErrorValue;
            }


            //第一个列坐标，从1开始
            int startIndex = 1;
            var xlrStart = startColIndex as ExcelReference;
            //输入的值必须大于等于1，小于等于loc中的总列数
            if (xlrStart != null)
            {
                // The start cell's column is made 1-based relative to area. For area C1:H10
                // (ColumnFirst 2) and a start cell in column E, lczc is 5 and startIndex is 5 - 3
                // + 1 = 3.
                int lczc = xlrStart.ColumnFirst + 1;
                if (lczc >= loc.ColumnFirst + 1 && lczc <= loc.ColumnLast + 1)
                {
                    startIndex = lczc - (loc.ColumnFirst + 1) + 1;
                }
                else
                {
                    return ExcelError.ExcelErrorValue;
                }
            }
            else
            {
                double dStartIndex = 0;
                if (startColIndex is double startOrg)
                {
                    dStartIndex = startOrg;
                    // A typed number is truncated to an int and must be from 1 to the number of
                    // columns in area.
                    startIndex = (int)dStartIndex;
                    if (startIndex <= 0 || startIndex > (loc.ColumnLast - loc.ColumnFirst + 1))
                    {
                        return ExcelError.ExcelErrorValue;
                    }
                }
                else
                {
                    return ExcelError.ExcelErrorValue;
                }
            }

            if (startIndex < 1)
            {
                return ExcelError.ExcelErrorValue;
            }

            double sum = 0;
            //开始隔列求和
            for (int lc = startIndex; lc <= (loc.ColumnLast - loc.ColumnFirst + 1); lc += (interval_col + 1))
            {

                // For area C1:H10, start 2 and interval 1, lc takes 2, 4 and 6 and colIndex
                // becomes 3, 5 and 7. These are columns D, F and H, each summed over every row of
                // area.
                int colIndex = loc.ColumnFirst + lc - 1;
                //单元格的选区
                var cellLocation = new ExcelReference(loc.RowFirst, loc.RowLast, colIndex, colIndex, loc.SheetId);

                //进行求和
                try
                {
                    // SUM runs over one full-height column slice. An error result is returned at
                    // once, and an XlCallException becomes its message text.
                    object SumR = XlCall.Excel(XlCall.xlfSum, cellLocation);
                    if (SumR is double dValue)
                    {
                        sum += dValue;
                    }
                    else if (SumR is ExcelError er)
                    {
                        //出错，则停止求和，直接返回出错的消息
                        return er;
                    }
                }
                catch (XlCallException xe)
                {
                    return xe.Message;
                }
            }
            return sum;
        }

        /// <summary>
        /// 随机抽样
        /// </summary>
        /// <param name="area">单元格区域</param>
        /// <param name="RandomQty">抽样个数</param>
        /// <param name="AllowedRepeat">是否允许重复</param>
        /// <returns></returns>
        [ExcelFunction(Name = @"FF.RandomSampling",
            IsVolatile = false,
            Description = "随机抽样",
            Category = "示例插件-扩展函数")]
        public static object RandomSampling(
            [ExcelArgument(
                Name = "数据区域",
                AllowReference = true,
                Description = "选择单元格区域")] object area,
            [ExcelArgument(
                Name = "随机个数",
                AllowReference = true,
                Description = "随机个数")] int RandomQty,
            [ExcelArgument(Name = "是否允许重复", Description = "是否允许重复")] bool AllowedRepeat = true
        )
        {
            // area must be a reference, whose current values are read through GetValue.
            var loc = area as ExcelReference;
            if (loc == null)
            {
                return ExcelError.ExcelErrorNA;
            }

            object selectValue = loc.GetValue();
            object[,] ary = null;
            if (selectValue == null)
            {
                return ExcelError.ExcelErrorValue;
            }
            else if (selectValue is object[,] selectArray)
            {
                ary = selectArray;
            }
            else
            {
                // A single cell comes back as a scalar, not an object[,], so it is wrapped in a
                // 1x1 array and one loop handles both shapes.
                ary = new object[1, 1];
                ary[0, 0] = selectValue;
            }

            //将拆合的数据传递到列表
            var allList = new List<string>();

            var rows = ary.GetLength(0);
            var cols = ary.GetLength(1);

            for (int i = 0; i < rows; i++)
            {
                for (int c = 0; c < cols; c++)
                {
                    object aryV = ary[i, c];
                    // Empty cells, error values and values with empty text are left out. Every
                    // kept value is stored as its ToString text, so the number 1 and the text "1"
                    // become the same entry.
                    string strv = (aryV is ExcelEmpty || aryV is ExcelError) ? null : aryV?.ToString();
                    if (!string.IsNullOrEmpty(strv))
                    {
                        allList.Add(strv);
                    }
                }
            }

            //无重复列表
            List<string> distList = null;
            if (!AllowedRepeat)
            {
                // Without repeats, equal strings collapse to one entry using case-sensitive string
                // equality. With repeats allowed, each copy stays in the pool as a separate
                // candidate.
                distList = allList.Distinct().ToList();
            }
            else
            {
                distList = new List<string>(allList);
            }

            int cntOfList = distList.Count;


            //输入的抽样数量
            if (RandomQty < 0)
            {
                // A negative count gives #VALUE! and zero gives an empty string. Both checks run
                // only after the pool has been built.
                return ExcelError.ExcelErrorValue;
            }

            if (RandomQty == 0)
            {
                return "";
            }

            // Picks are gathered here. The Random below is seeded from a new Guid's hash, so calls
            // in quick succession do not share a time-based seed.
            var retList = new List<string>();

            //生成随机数
            var r = new Random(Guid.NewGuid().GetHashCode());

            //输入的数值大于列表中的数量，则返回所有
            if (RandomQty > cntOfList)
            {
                // Asking for more items than the pool holds returns the whole pool, comma-joined
                // in sheet order and unshuffled. Asking for exactly the pool size goes on to the
                // loop and returns every item in random order.
                return string.Join(",", distList);
            }

            for (int x = 0; x < RandomQty; x++)
            {
                if (distList.Count == 0)
                {
                    break;
                }

                // Each draw removes the chosen entry, so one pool entry is never picked twice. For
                // the pool [a, b, c] and a quantity of 2, drawing index 1 takes b and leaves [a,
                // c] for the second draw.
                int idx = r.Next(distList.Count);
                retList.Add(distList[idx]);
                distList.RemoveAt(idx);
            }

            // The sample comes back as one comma-joined string in draw order, not as a spilled
            // array.
            return string.Join(",", retList);

        }


        /// <summary>
        /// 提取单元格中的唯一值
        /// </summary>
        /// <param name="rangeRef">输入区域</param>
        /// <param name="retainFirstInstanceOfDuplicates">是否保持重复值的第一个数值</param>
        /// <param name="outputAsRow">数据结果是否输出为行</param>
        /// <returns></returns>
        [ExcelFunction(
            Name = "FF.Unique",
            Category = "示例插件-扩展函数",
            Description = "从指定区域提取唯一值。可选择包含重复值中的第一个，或仅提取真正唯一的（只出现一次的）值。"
        )]
        public static object Unique(
            [ExcelArgument(
                Name = "数据区域",
                Description = "要从中提取唯一值的单元格区域。",
                AllowReference = true // 确保允许单元格引用
            )] object rangeRef,
            [ExcelArgument(
                Name = "提取模式",
                Description = "True (默认): 保留重复值中的第一个 (标准去重)。False: 仅提取在区域中只出现过一次的值。"
            )] bool retainFirstInstanceOfDuplicates = true,
            [ExcelArgument(
                Name = "输出为行",
                Description = "False (默认): 结果输出为一列。True: 结果输出为一行。"
            )] bool outputAsRow = false)
        {
            // Any exception raised in the body turns into #VALUE! in the catch below.
            try
            {
                // --- 1. 参数有效性检查 ---
                if (DnaHelper.IsMissOrEmpty(rangeRef))
                {
                    return ExcelError.ExcelErrorNA;
                }

                // A non-reference argument gives #VALUE! here, while a missing or empty one gave
                // #N/A above.
                var xlr = rangeRef as ExcelReference;
                if (xlr == null)
                {
                    return ExcelError.ExcelErrorValue;
                }

                // A single non-empty, non-error cell is wrapped as a 1x1 array. An empty or error
                // single cell returns #N/A inside a 1x1 array.
                var v = xlr.GetValue();
                var ary = v as object[,];

                object[,] dataArray;
                if (ary != null)
                {
                    dataArray = ary;
                }
                else if (v != null && !(v is ExcelEmpty) && !(v is ExcelError))
                {
                    dataArray = new object[,] { { v } };
                }
                else
                {
                    return new object[,] { { ExcelError.ExcelErrorNA } };
                }


                // Kept values stay boxed in their original types, so the number 1 and the text "1"
                // count as different values.
                var allODV = new List<object>();
                int rows = dataArray.GetLength(0);
                int cols = dataArray.GetLength(1);

                // --- 2. 直接处理原始数据值 ---
                for (int i = 0; i < rows; i++)
                {
                    for (int j = 0; j < cols; j++)
                    {
                        object cellValue = dataArray[i, j];
                        // 仅在非空、非错误时添加，并保持其原始类型
                        if (cellValue != null && !(cellValue is ExcelEmpty) && !(cellValue is ExcelError))
                        {
                            allODV.Add(cellValue);
                        }
                    }
                }

                // 如果所有单元格都为空或无效，返回错误
                if (allODV.Count == 0)
                {
                    return new object[,] { { ExcelError.ExcelErrorNA } };
                }

                // Equality is the default Equals of the boxed values: doubles compare by value and
                // strings case-sensitively. For A, B, A, C, keeping first instances gives A, B, C.
                // The only-once mode gives B, C, because A occurs twice.
                List<object> uniqueODV;

                // --- 3. 核心去重逻辑，直接使用LINQ和对象集合 ---
                if (retainFirstInstanceOfDuplicates)
                {
                    // 保留第一个实例: 使用 Distinct() 对原始对象列表去重
                    uniqueODV = allODV.Distinct().ToList();
                }
                else
                {
                    // 仅保留唯一实例 (计数为 1): 使用 GroupBy() 进行原始对象去重
                    uniqueODV = allODV.GroupBy(x => x) // 直接按原始对象（x）分组，Key是原始对象
                                      .Where(g => g.Count() == 1)
                                      .Select(g => g.Key)
                                      .ToList();
                }

                if (uniqueODV.Count == 0)
                {
                    // If every value repeats, the only-once mode leaves nothing, and the result is
                    // #N/A.
                    return new object[,] { { ExcelError.ExcelErrorNA } };
                }

                // --- 4. 按列/行方向输出结果数组 ---
                object[,] result;

                // The result is a single row or a single column as long as the number of unique
                // values; 3 values give 1x3 or 3x1.
                if (outputAsRow)
                {
                    result = new object[1, uniqueODV.Count];
                    for (int k = 0; k < uniqueODV.Count; k++)
                    {
                        result[0, k] = uniqueODV[k];
                    }
                }
                else
                {
                    result = new object[uniqueODV.Count, 1];
                    for (int k = 0; k < uniqueODV.Count; k++)
                    {
                        result[k, 0] = uniqueODV[k];
                    }
                }

                return result;
            }
            catch (Exception)
            {
                return ExcelError.ExcelErrorValue;
            }
        }


        /// <summary>
        /// 将多个数组垂直堆叠到一个数组
        /// </summary>
        /// <param name="args"></param>
        /// <returns></returns>
        [ExcelFunction(Name = @"FF.VSTACK",
            IsVolatile = false,
            Description = "将数组垂直堆叠到一个数组",
            Category = "示例插件-扩展函数")]
        public static object VSTACK(
            [ExcelArgument(Name = "数据区域",
            Description = "要垂直堆叠的数组或区域",
            AllowReference = true)] params object[] args)
        {
            // With no arguments at all, there is nothing to stack.
            if (args == null || args.Length == 0)
            {
                return ExcelError.ExcelErrorValue;
            }

            var arrays = new List<object[,]>();
            int totalRows = 0;
            int maxCols = 0;

            for (int i = 0; i < args.Length; i++)
            {
                object arg = args[i];
                // Arguments the user left out arrive as ExcelMissing and are skipped, not treated
                // as errors.
                if (arg is ExcelMissing)
                {
                    continue;
                }

                // Each argument is converted to a 2-D array by the shared helper. If the helper
                // returns null for any one of them, the whole call gives #VALUE!.
                object[,] array = Common.To2DArray(arg);
                if (array == null)
                {
                    return ExcelError.ExcelErrorValue;
                }

                arrays.Add(array);

                // This first pass only sizes the result: row counts add up, and the width is that
                // of the widest input.
                int rows = array.GetLength(0);
                int cols = array.GetLength(1);
                totalRows += rows;
                if (cols > maxCols)
                {
                    maxCols = cols;
                }
            }

            // #VALUE! also results when every argument was missing or the inputs have no rows or
            // columns.
            if (arrays.Count == 0 || totalRows <= 0 || maxCols <= 0)
            {
                return ExcelError.ExcelErrorValue;
            }

            // For a 2x3 input followed by a 1x1 input, the result is 3x3, and row 3 keeps #N/A in
            // columns 2 and 3.
            var result = new object[totalRows, maxCols];

            // #N/A 用于标记缺失位。
            for (int r = 0; r < totalRows; r++)
            {
                for (int c = 0; c < maxCols; c++)
                {
                    result[r, c] = ExcelError.ExcelErrorNA;
                }
            }

            int currentRow = 0;
            for (int i = 0; i < arrays.Count; i++)
            {
                object[,] array = arrays[i];
                int rows = array.GetLength(0);
                int cols = array.GetLength(1);

                for (int r = 0; r < rows; r++)
                {
                    for (int c = 0; c < cols; c++)
                    {
                        // Each input is copied from the first column, directly below the previous
                        // input. currentRow then advances by that input's row count.
                        result[currentRow + r, c] = array[r, c];
                    }
                }

                currentRow += rows;
            }

            return result;
        }

        /// <summary>
        /// 数组排序
        /// </summary>
        [ExcelFunction(Name = @"FF.Sort",
            IsVolatile = false,
            Description = "对区域或数组进行排序",
            Category = "示例插件-扩展函数")]
        public static object Sort(
            [ExcelArgument(Name = "数据区域",
            Description = "需要排序的数据区域",
            AllowReference = true)] object array,
            [ExcelArgument(Name = "排序依据",
            Description = "可选:指定排序的列或行,默认为1")] object sort_column = null,
            [ExcelArgument(Name = "排序方式",
            Description = "可选:1是升序,-1是降序,默认为升序")] object sort_order = null,
            [ExcelArgument(Name = "排序方向",
            Description = "可选:False按行排序,True按列排序,默认为按行排序")] object by_col = null)
        {
            // array may be a reference or a literal array. The helper returns null when it cannot
            // convert it.
            object[,] source = Common.To2DArray(array);
            if (source == null)
            {
                return ExcelError.ExcelErrorValue;
            }

            int rows = source.GetLength(0);
            int cols = source.GetLength(1);
            if (rows <= 0 || cols <= 0)
            {
                return ExcelError.ExcelErrorValue;
            }

            List<int> sortKeys;
            // sort_column defaults to 1 and may list several keys, applied in the listed order as
            // primary, secondary and so on. An unreadable or empty list gives #VALUE!.
            if (!DnaHelper.TryGetIntListArg(sort_column, 1, out sortKeys) || sortKeys.Count == 0)
            {
                return ExcelError.ExcelErrorValue;
            }

            int sortOrder;
            // sort_order defaults to 1 and must be exactly 1 or -1. The one direction applies to
            // every key.
            if (!DnaHelper.TryGetIntArg(sort_order, 1, out sortOrder)
                || (sortOrder != 1 && sortOrder != -1))
            {
                return ExcelError.ExcelErrorValue;
            }

            bool sortByCol;
            // by_col defaults to false, which sorts rows. True sorts columns instead, and the keys
            // then name rows.
            if (!DnaHelper.TryGetBoolArg(by_col, false, out sortByCol))
            {
                return ExcelError.ExcelErrorValue;
            }

            if (!sortByCol)
            {
                for (int i = 0; i < sortKeys.Count; i++)
                {
                    // Row-sort keys are 1-based column numbers within the source, so a 5x3 source
                    // allows only 1 to 3.
                    if (sortKeys[i] < 1 || sortKeys[i] > cols)
                    {
                        return ExcelError.ExcelErrorValue;
                    }
                }

                // Row indices are sorted instead of the rows themselves, and the rows are then
                // copied in the new order. List.Sort is not a stable sort, so rows tied on every
                // key may come out in any relative order.
                List<int> rowIndices = Enumerable.Range(0, rows).ToList();

                rowIndices.Sort((a, b) =>
                {
                    for (int k = 0; k < sortKeys.Count; k++)
                    {
                        int keyCol = sortKeys[k] - 1;
                        // Keys are compared in turn and the first non-zero result decides. With
                        // keys {2, 1}, rows with equal values in column 2 are ordered by column 1.
                        int cmp = CompareValues(source[a, keyCol], source[b, keyCol], sortOrder);
                        if (cmp != 0)
                        {
                            return cmp;
                        }
                    }
                    return 0;
                });

                object[,] result = new object[rows, cols];
                for (int r = 0; r < rows; r++)
                {
                    int srcRow = rowIndices[r];
                    for (int c = 0; c < cols; c++)
                    {
                        result[r, c] = source[srcRow, c];
                    }
                }

                return result;
            }

            // The column sort mirrors the row sort. Keys are 1-based row numbers that must not
            // exceed the row count, and whole columns are reordered.
            for (int i = 0; i < sortKeys.Count; i++)
            {
                if (sortKeys[i] < 1 || sortKeys[i] > rows)
                {
                    return ExcelError.ExcelErrorValue;
                }
            }

            List<int> colIndices = Enumerable.Range(0, cols).ToList();

            colIndices.Sort((a, b) =>
            {
                for (int k = 0; k < sortKeys.Count; k++)
                {
                    int keyRow = sortKeys[k] - 1;
                    int cmp = CompareValues(source[keyRow, a], source[keyRow, b], sortOrder);
                    if (cmp != 0)
                    {
                        return cmp;
                    }
                }
                return 0;
            });

            object[,] colResult = new object[rows, cols];
            for (int c = 0; c < cols; c++)
            {
                int srcCol = colIndices[c];
                for (int r = 0; r < rows; r++)
                {
                    colResult[r, c] = source[r, srcCol];
                }
            }

            return colResult;

        }

        /// <summary>
        /// Orders two cell values for Sort. Empty values go after every non-empty value whatever
        /// sortOrder is, because these returns come before the sign is flipped. Two numeric values
        /// compare as doubles. Any other pair compares as text with current-culture,
        /// case-insensitive rules, so 9 and 10 order numerically, but 10 against "abc" compares
        /// "10" with "abc".
        /// </summary>
        private static int CompareValues(object x, object y, int sortOrder)
        {
            bool xEmpty = Common.IsEmptyCellValue(x);
            bool yEmpty = Common.IsEmptyCellValue(y);

            if (xEmpty && yEmpty)
            {
                return 0;
            }

            if (xEmpty)
            {
                return 1;
            }

            if (yEmpty)
            {
                return -1;
            }

            int cmp;
            if (NumericHelper.IsNumeric(x) && NumericHelper.IsNumeric(y))
            {
                double xNum = Convert.ToDouble(x);
                double yNum = Convert.ToDouble(y);
                cmp = xNum.CompareTo(yNum);
            }
            else
            {
                string xStr = Convert.ToString(x);
                string yStr = Convert.ToString(y);
                cmp = string.Compare(xStr, yStr, StringComparison.CurrentCultureIgnoreCase);
            }

            // Descending order comes from negating the comparison: 9 against 10 gives -1 ascending
            // and 1 descending.
            return sortOrder == -1 ? -cmp : cmp;
        }
    }
}
