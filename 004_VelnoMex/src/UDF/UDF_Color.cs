/*
 * Worksheet functions that read a cell's fill or font colour through the Excel object model. They
 * use it to count, sum or list the cells of an area whose colour equals a reference cell's colour.
 * BgColor and FgColor turn an ExcelReference into an Interop Range with
 * DnaHelper.ReferenceToRange, read the colour, and release the Range in a finally block. The
 * aggregate functions call them for the reference cell, walk the area after
 * DnaHelper.GetRangeValid, and compare each cell's colour as an integer. An exception inside any
 * try block is returned as #N/A.
 */
using System;
using ExcelDna.Integration;
using System.Runtime.InteropServices;
using Microsoft.Office.Interop.Excel;
using System.Text;
using VelnoMex.UDF.Comm;

namespace VelnoMex.UDF
{
    public class UDF_Color
    {
        /// <summary>关键代码：
        /// xlfCaller出来的是一个ExcelReference对象。
        /// </summary>
        [ExcelFunction(Name = "FF.BgColor", IsMacroType = true, IsVolatile = false, Category = "云杉工具-扩展函数", Description = "获取单元格背景颜色（Excel默认整数值）")]
        public static object BgColor([ExcelArgument(Description = "单元格引用", AllowReference = true)] object cellRef)
        {
            // A non-reference argument falls back to xlfCaller, so the colour returned belongs to
            // the cell that holds the formula.
            ExcelReference refCell = cellRef as ExcelReference;
            if (refCell == null)
            {                 
                refCell = XlCall.Excel(XlCall.xlfCaller) as ExcelReference;
                if (refCell == null) return ExcelError.ExcelErrorNA;
            }

            Range sArea = DnaHelper.ReferenceToRange(refCell);
            try
            {
                // Interior.Color comes back from COM as a boxed number; callers convert it with
                // Convert.ToInt32 before comparing colours.
                return sArea.Interior.Color;
            }
            
            catch
            {
                return ExcelError.ExcelErrorNA;
            }
            finally
            {
                if (sArea != null)
                {
                    // The release sits in finally, so the Range obtained here is released whether
                    // the colour read succeeds or throws.
                    Marshal.ReleaseComObject(sArea);
                }
            }
            
        }

        /// <summary>
        /// Same steps as BgColor, but reads Font.Color, the colour of the cell's text.
        /// </summary>
        [ExcelFunction(Name ="FF.FgColor", IsVolatile = false, Description = "获取字体颜色值", IsMacroType = true, Category = "云杉工具-扩展函数")]
        public static object FgColor([ExcelArgument(Name = "颜色区", AllowReference = true, Description = "颜色区，选一个单元格")] object oneCell)
        {

            ExcelReference refCell = oneCell as ExcelReference;
            if (refCell == null)
           {
                refCell = XlCall.Excel(XlCall.xlfCaller) as ExcelReference;
                if (refCell == null) return ExcelError.ExcelErrorNA;
            }

            Range sArea = DnaHelper.ReferenceToRange(refCell);
            try
            {
                return sArea.Font.Color;
            }

            catch
            {
                return ExcelError.ExcelErrorNA;
            }
            finally
            {
                if (sArea != null)
                {
                    Marshal.ReleaseComObject(sArea);
                }
            }
        }

        [ExcelFunction(Name = "FF.BgColorSum", IsVolatile = false, IsMacroType = true,
Description = "背景颜色求和，支持条件格式产生的颜色", Category = "云杉工具-扩展函数")]
        public static object BgColorSum(
            [ExcelArgument(Name = "参照颜色区", AllowReference = true, Description = "参照颜色区，选一个单元格")] object oneCell,
            [ExcelArgument(Name = "求和区", AllowReference = true, Description = "求和区域")] object area)
        {

            ExcelReference oneCellRef = oneCell as ExcelReference;
            if (oneCellRef == null) return ExcelError.ExcelErrorNA;
            ExcelReference areaRef = area as ExcelReference;

            // The reference colour comes from calling BgColor directly with the ExcelReference, so
            // it takes the same Range conversion, read and release path.
            int rgb = Convert.ToInt32( BgColor(oneCellRef));
            Range sArea = null;
            double result = 0.0;

            try
            {

                Range sRange = DnaHelper.ReferenceToRange(areaRef);

                sArea = DnaHelper.GetRangeValid(sRange);

                // Each cell of the range is tested on its own, and it counts only when its fill
                // colour equals the reference colour exactly, with no tolerance for near shades.
                foreach (Range c in sArea)
                {
                    int color = 0;
                    color =  Convert.ToInt32(c.Interior.Color);

                    if (color == rgb)
                    {
                        // WorksheetFunction.Sum on a single cell adds that cell's number and
                        // treats text or a blank as 0, so matching text cells leave the total
                        // unchanged.
                        result += GLB.XlApp.WorksheetFunction.Sum(c);
                    }
                }

                return result;

            }

            catch
            {
                return ExcelError.ExcelErrorNA;
            }
            finally
            {
                if (sArea != null)
                {
                    Marshal.ReleaseComObject(sArea);
                }
            }
        }

        [ExcelFunction(Name = "FF.FgColorSum", IsVolatile = false, IsMacroType = true,
Description = "字体颜色求和，支持条件格式产生的颜色", Category = "云杉工具-扩展函数")]
        public static object FgColorSum(
            [ExcelArgument(Name = "参照颜色区", AllowReference = true, Description = "参照颜色区，选一个单元格")] object oneCell,
            [ExcelArgument(Name = "求和区", AllowReference = true, Description = "求和区域")] object area)
        {

            ExcelReference oneCellRef = oneCell as ExcelReference;
            if (oneCellRef == null) return ExcelError.ExcelErrorNA;

            int rgb = Convert.ToInt32(FgColor(oneCellRef));
            ExcelReference areaRef = area as ExcelReference;
            // A non-reference sum area returns #N/A before any COM work starts.
            if (areaRef == null) return ExcelError.ExcelErrorNA;
            Range sArea = null;
            double result = 0.0;

            try
            {

                Range sRange = DnaHelper.ReferenceToRange(areaRef);

                sArea = DnaHelper.GetRangeValid(sRange);

                foreach (Range c in sArea)
                {
                    int color = 0;
                    // Font.Color is compared in the same exact-integer way as the fill colour in
                    // BgColorSum.
                    color= Convert.ToInt32( c.Font.Color);

                    if (color == rgb)
                    {
                        result += GLB.XlApp.WorksheetFunction.Sum(c);
                    }
                }

                return result;

            }

            catch
            {
                return ExcelError.ExcelErrorNA;
            }
            finally
            {
                if (sArea != null)
                {
                    Marshal.ReleaseComObject(sArea);
                }
            }
        }

        [ExcelFunction(Name = "FF.BgColorCount", IsVolatile = false, IsMacroType = true,
Description = "背景颜色求个数，支持条件格式产生的颜色", Category = "云杉工具-扩展函数")]
        public static object BgColorCount(
            [ExcelArgument(Name = "参照颜色区", AllowReference = true, Description = "参照颜色区，选一个单元格")] object oneCell,
            [ExcelArgument(Name = "求个数区域", AllowReference = true, Description = "求个数区域")] object area)
        {

            ExcelReference oneCellRef = oneCell as ExcelReference;
            if (oneCellRef == null) return ExcelError.ExcelErrorNA;

            int rgb = Convert.ToInt32(BgColor(oneCellRef));
            ExcelReference areaRef = area as ExcelReference;
            Range sArea = null;
            long count = 0;

            try
            {

                Range sRange = DnaHelper.ReferenceToRange(areaRef);

                sArea = DnaHelper.GetRangeValid(sRange);

                // Counting does not look at cell contents, so a blank cell with the matching fill
                // still adds one.
                foreach (Range c in sArea)
                {
                    int color = 0;
                    color = Convert.ToInt32(c.Interior.Color);

                    if (color == rgb)
                    {
                        count++;
                    }
                }

                return count;

            }

            catch
            {
                return ExcelError.ExcelErrorNA;
            }
            finally
            {
                if (sArea != null)
                {
                    Marshal.ReleaseComObject(sArea);
                }
            }
        }

        [ExcelFunction(Name = "FF.FgColorCount", IsVolatile = false, IsMacroType = true,
Description = "字体颜色求个数，支持条件格式产生的颜色", Category = "云杉工具-扩展函数")]
        public static object FgColorCount(
            [ExcelArgument(Name = "参照颜色区", AllowReference = true, Description = "参照颜色区，选一个单元格")] object oneCell,
            [ExcelArgument(Name = "求个数区域", AllowReference = true, Description = "求个数区域")] object area)
        {

            ExcelReference oneCellRef = oneCell as ExcelReference;
            if (oneCellRef == null) return ExcelError.ExcelErrorNA;

            int rgb = Convert.ToInt32(FgColor(oneCellRef));
            ExcelReference areaRef = area as ExcelReference;
            // A non-reference count area returns #N/A before any COM work starts.
            if (areaRef == null) return ExcelError.ExcelErrorNA;
            Range sArea = null;
            long count = 0;

            try
            {

                Range sRange = DnaHelper.ReferenceToRange(areaRef);

                sArea = DnaHelper.GetRangeValid(sRange);

                // Each cell whose font colour equals the reference font colour adds one, whatever
                // the cell holds.
                foreach (Range c in sArea)
                {
                    int color = 0;
                    color = Convert.ToInt32( c.Font.Color);

                    if (color == rgb)
                    {
                        count++;
                    }
                }

                return count;

            }

            catch
            {
                return ExcelError.ExcelErrorNA;
            }
            finally
            {
                if (sArea != null)
                {
                    Marshal.ReleaseComObject(sArea);
                }
            }
        }


        /// <summary>
        /// Unlike BgColorSum, this returns the displayed text of the matching cells joined by
        /// split, not a number.
        /// </summary>
        [ExcelFunction(Name = "FF.BgColorSummary", IsVolatile = false, IsMacroType = true,
Description = "背景颜色求和，支持条件格式产生的颜色", Category = "云杉工具-扩展函数")]
        public static object BgColorSummary(
            [ExcelArgument(Name = "参照颜色区", AllowReference = true, Description = "参照颜色区，选一个单元格")] object oneCell,
            [ExcelArgument(Name = "数据区", AllowReference = true, Description = "数据区域")] object area,
            [ExcelArgument(Name = "分隔符", Description = "输入一个分隔符,默认为,")] string split = ",")
        {

            ExcelReference oneCellRef = oneCell as ExcelReference;
            if (oneCellRef == null) return ExcelError.ExcelErrorNA;

            ExcelReference areaRef = area as ExcelReference;

            int rgb = Convert.ToInt32(BgColor(oneCellRef));
            Range sArea = null;
            double result = 0.0;

            try
            {

                Range sRange = DnaHelper.ReferenceToRange(areaRef);

                sArea = DnaHelper.GetRangeValid(sRange);
                 StringBuilder sb = new StringBuilder();

                foreach (Range c in sArea)
                {
                    // c.Text is the formatted text shown in the cell, so 0.5 formatted as a
                    // percentage is listed as 50%; a cell that shows nothing is skipped before its
                    // colour is read.
                    if(c.Text.ToString()=="")
                    {
                        continue;
                    }

                    int color = 0;
                    color = Convert.ToInt32(c.Interior.Color);

                    if (color == rgb)
                    {
                        sb.Append(c.Text.ToString()+split);
                        result += GLB.XlApp.WorksheetFunction.Sum(c);
                    }
                }

                // Each match added its text plus the separator, so the separator's length is cut
                // once from the end: with split "," and matches A and B, "A,B," becomes "A,B".
                // With no matches the builder is empty and a non-empty split gives a negative
                // length, so Substring throws and the catch returns #N/A.
                string sResult = sb.ToString().Substring(0,sb.Length-(split ?? "").Length);

                return sResult;

            }

            catch
            {
                return ExcelError.ExcelErrorNA;
            }
            finally
            {
                if (sArea != null)
                {
                    Marshal.ReleaseComObject(sArea);
                }
            }
        }
    }
}
