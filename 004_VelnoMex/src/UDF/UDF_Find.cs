/*
 * Holds two array worksheet functions. Filter keeps the rows or columns of an array that are
 * picked by a condition vector of the same length, as Excel's FILTER does. MLookup returns
 * target-column values from the rows whose leading columns equal one or more lookup values. Filter
 * normalises its inputs with Common.To2DArray, returns the first error in the conditions through
 * GetFirstExcelError, and reads each condition cell with TryCoerceIncludeValue. MLookup flattens
 * its lookup values to strings and then passes the area to MLookupGetRltReference, which works on
 * Excel-DNA's 0-based array, or to MLookupGetRltRange, which reads an Interop Range with 1-based
 * indexes.
 */
using System;
using System.Linq;
using ExcelDna.Integration;
using VelnoMex.UDF.Comm;
using System.Collections.Generic;
using Microsoft.Office.Interop.Excel;

namespace VelnoMex.UDF
{
    public class UDF_Find
    {
        /// <summary>
        /// 筛选数据，返回筛选后的全部数据
        /// </summary>
        [ExcelFunction(Name = "FF.Filter",
        Category = "云杉工具-扩展函数", 
        IsVolatile = false, 
        Description = "根据条件数组筛选数据")]
        public static object Filter(
        [ExcelArgument(Name = "数组", Description = "要筛选的数组或区域", AllowReference = true)] object array,
        [ExcelArgument(Name = "筛选条件", Description = "条件数组。高度或宽度必须与数组一致", AllowReference = true)] object include,
        [ExcelArgument(Name = "结果为空时返回的值", Description = "可选。没有符合条件的结果时返回的值", AllowReference = true)] object if_empty = null)
{
            // An exception anywhere in this block, including one from Common.To2DArray, is
            // returned as #VALUE!.
            try
            {
                object[,] arrayInput = Common.To2DArray(array);
                object[,] includeInput = Common.To2DArray(include);

                if (arrayInput == null || includeInput == null)
                {
                    return ExcelError.ExcelErrorValue;
                }

                int rows = arrayInput.GetLength(0);
                int cols = arrayInput.GetLength(1);
                int includeRows = includeInput.GetLength(0);
                int includeCols = includeInput.GetLength(1);

                if (rows <= 0 || cols <= 0 || includeRows <= 0 || includeCols <= 0)
                {
                    return ExcelError.ExcelErrorValue;
                }

                // An error value anywhere in the conditions is returned as it is, before the shape
                // is checked, so a #DIV/0! condition cell makes the result #DIV/0!.
                object includeError = GetFirstExcelError(includeInput);
                if (includeError != null)
                {
                    return includeError;
                }

                // A condition column as tall as the array filters rows, and a condition row as
                // wide as the array filters columns; any other shape gives #VALUE!. A 1×1 array
                // with a 1×1 condition passes the first test and is filtered by rows.
                bool filterRows;
                if (includeRows == rows && includeCols == 1)
                {
                    filterRows = true;
                }
                else if (includeRows == 1 && includeCols == cols)
                {
                    filterRows = false;
                }
                else
                {
                    return ExcelError.ExcelErrorValue;
                }

                // selectedIndexes holds the kept row or column numbers in source order, so the
                // result keeps the original order.
                List<int> selectedIndexes = new List<int>();

                if (filterRows)
                {
                    for (int rowIndex = 0; rowIndex < rows; rowIndex++)
                    {
                        bool includeItem;
                        // A single condition that cannot be read as true or false fails the whole
                        // call with #VALUE!, not just its own row.
                        if (!TryCoerceIncludeValue(includeInput[rowIndex, 0], out includeItem))
                        {
                            return ExcelError.ExcelErrorValue;
                        }

                        if (includeItem)
                        {
                            selectedIndexes.Add(rowIndex);
                        }
                    }
                }
                else
                {
                    for (int colIndex = 0; colIndex < cols; colIndex++)
                    {
                        bool includeItem;
                        if (!TryCoerceIncludeValue(includeInput[0, colIndex], out includeItem))
                        {
                            return ExcelError.ExcelErrorValue;
                        }

                        if (includeItem)
                        {
                            selectedIndexes.Add(colIndex);
                        }
                    }
                }

                // With nothing kept, an omitted if_empty gives #NULL!; otherwise if_empty comes
                // back as a 2D array, unless it holds an error, which is returned instead.
                if (selectedIndexes.Count == 0)
                {
                    if (if_empty == null || if_empty is ExcelMissing)
                    {
                        return ExcelError.ExcelErrorNull;
                    }

                    object[,] emptyResult = Common.To2DArray(if_empty);
                    object emptyResultError = GetFirstExcelError(emptyResult);
                    if (emptyResultError != null)
                    {
                        return emptyResultError;
                    }

                    return emptyResult;
                }

                if (filterRows)
                {
                    // A 4×3 array with the conditions TRUE, FALSE, TRUE, FALSE gives a 2×3 result
                    // built from source rows 0 and 2.
                    object[,] result = new object[selectedIndexes.Count, cols];

                    for (int i = 0; i < selectedIndexes.Count; i++)
                    {
                        int sourceRow = selectedIndexes[i];
                        for (int col = 0; col < cols; col++)
                        {
                            result[i, col] = arrayInput[sourceRow, col];
                        }
                    }

                    return result;
                }
                else
                {
                    // Column mode keeps every row and copies each chosen column into the next free
                    // result column.
                    object[,] result = new object[rows, selectedIndexes.Count];

                    for (int i = 0; i < selectedIndexes.Count; i++)
                    {
                        int sourceCol = selectedIndexes[i];
                        for (int row = 0; row < rows; row++)
                        {
                            result[row, i] = arrayInput[row, sourceCol];
                        }
                    }

                    return result;
                }
            }
            catch
            {
                return ExcelError.ExcelErrorValue;
            }
        }

        /// <summary>
        /// Scans row by row and returns the first ExcelError as its boxed error value; returns null
        /// when there is none or when values is null.
        /// </summary>
        private static object GetFirstExcelError(object[,] values)
        {
            if (values == null)
            {
                return null;
            }

            int rows = values.GetLength(0);
            int cols = values.GetLength(1);

            for (int i = 0; i < rows; i++)
            {
                for (int j = 0; j < cols; j++)
                {
                    if (values[i, j] is ExcelError)
                    {
                        return values[i, j];
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// Returns false only for a value that cannot be read as a condition; when it returns true,
        /// result holds the decision. Null, ExcelEmpty, ExcelMissing and whitespace-only text all
        /// mean exclude.
        /// </summary>
        private static bool TryCoerceIncludeValue(object value, out bool result)
        {
            result = false;

            if (value == null || value is ExcelEmpty || value is ExcelMissing)
            {
                return true;
            }

            if (value is bool)
            {
                result = (bool)value;
                return true;
            }

            if (value is double)
            {
                double number = (double)value;
                // A number counts as true when its magnitude exceeds 1e-7, so 0 and 1e-9 exclude
                // while 0.5 and -2 include.
                result = System.Math.Abs(number) > 0.0000001;
                return true;
            }

            if (value is int)
            {
                result = (int)value != 0;
                return true;
            }

            // Any other value is read as text: first as "TRUE" or "false" in any case through
            // bool.TryParse, then as a number such as "3" through double.TryParse in the current
            // culture. Text such as "yes" fails both, and the caller returns #VALUE!.
            string text = Convert.ToString(value);
            if (string.IsNullOrWhiteSpace(text))
            {
                return true;
            }

            bool boolValue;
            if (bool.TryParse(text, out boolValue))
            {
                result = boolValue;
                return true;
            }

            double numericValue;
            if (double.TryParse(text, out numericValue))
            {
                result = System.Math.Abs(numericValue) > 0.0000001;
                return true;
            }

            return false;
        }



        /// <summary>
        /// 多条件查找
        /// </summary>
        [ExcelFunction(Name = "FF.MLookup",
        Category = "云杉工具-扩展函数",
        IsVolatile = true,
        IsMacroType = true,
        Description = "多重查找函数，支持多条件查找，返回第N个、最后一个或所有结果")]
        public static object MLookup(
        [ExcelArgument(Name = "查找值", Description = "可以为单个或多个单元格的查找值", AllowReference = true)] object lookupValues,
        [ExcelArgument(Name = "查找区域", Description = "含查找值和目标值的查找区域", AllowReference = true)] object area,
        [ExcelArgument(Name = "目标列", Description = "目标值在查找区域中的列数")] int colIndex,
        [ExcelArgument(Name = "返回第几个", Description = "返回第几个目标值，0为最后一个，-1为所有")] int nth)
{
            try
            {
                // 处理查找值（单元格引用或单个值）
                List<string> lookupList = new List<string>();
                ExcelReference refLookup = lookupValues as ExcelReference;
                // A reference or an array literal is flattened row by row, so a 1×2 lookup holding
                // x and 5 becomes ["x", "5"]; any other value becomes a single string.
                if (refLookup != null || lookupValues is object[,])
                {
                    object lookupValue = refLookup != null ? refLookup.GetValue() : lookupValues;
                    object[,] lookupArray = lookupValue as object[,];
                    if (lookupArray != null)
                    {
                        int lookupRows = lookupArray.GetLength(0);
                        int lookupCols = lookupArray.GetLength(1);
                        for (int i = 0; i < lookupRows; i++)
                            for (int j = 0; j < lookupCols; j++)
                                lookupList.Add(lookupArray[i, j]?.ToString() ?? "");
                    }
                    else lookupList.Add(lookupValue?.ToString() ?? "");
                }
                else lookupList.Add(lookupValues?.ToString() ?? "");

                // 获取查找区域
                ExcelReference refArea = area as ExcelReference;
                // The area must be a reference. A single-cell area's GetValue is not an array, so
                // it is wrapped in a 1×1 array that both search paths can index.
                if (refArea == null) return ExcelError.ExcelErrorNA;
                object[,] arrArea = refArea.GetValue() as object[,];
                if (arrArea == null)
                {
                    arrArea = new object[1, 1];
                    arrArea[0, 0] = refArea.GetValue();
                }
                int areaRows = arrArea.GetLength(0);
                // Areas with fewer than 65536 rows are searched in the array already read. Larger
                // areas are read again through an Interop Range by MLookupGetRltRange, whose
                // empty-cell and no-match handling differ.
                if (areaRows < 65536)
                {
                    return MLookupGetRltReference(lookupList, arrArea, colIndex, nth);
                }
                else
                {
                    return MLookupGetRltRange(lookupList, refArea, colIndex, nth);
                }
            }
            catch { return ExcelError.ExcelErrorNA; }
        }


        /// <summary>
        /// The first lookupCount columns of each row are compared with the lookup values in order,
        /// as ordinal text that ignores case, so "abc" matches "ABC". colIndex is 1-based within
        /// the area. Matching rows whose target cell is empty are skipped, and no matches at all
        /// gives #NULL!.
        /// </summary>
        private static object MLookupGetRltReference(List<string> lookupList, object[,] arrArea, int colIndex, int nth)
        {
            int areaRows = arrArea.GetLength(0);
            int areaCols = arrArea.GetLength(1);
            int lookupCount = lookupList.Count;

            // Having more lookup values than area columns, or a colIndex outside 1 to the column
            // count, gives #N/A.
            if (lookupCount > areaCols) return ExcelError.ExcelErrorNA;
            if (colIndex < 1 || colIndex > areaCols) return ExcelError.ExcelErrorNA;

            List<object> results = new List<object>();

            for (int r = 0; r < areaRows; r++)
            {
                bool match = true;
                for (int c = 0; c < lookupCount; c++)
                {
                    string cellValue = arrArea[r, c]?.ToString() ?? "";
                    if (!string.Equals(cellValue, lookupList[c], StringComparison.OrdinalIgnoreCase))
                    {
                        match = false;
                        break;
                    }
                }
                if (match)
                {
                    if (!(arrArea[r, colIndex - 1] is ExcelEmpty))
                        results.Add(arrArea[r, colIndex - 1]);
                }
            }

            if (results.Count == 0) return ExcelError.ExcelErrorNull;

            // nth picks the result: -1 joins all matches as comma-separated text, 0 returns the
            // last, a value from 1 to Count returns that match, and anything else gives #N/A. With
            // matches 10, 20 and 30, -1 gives "10,20,30", 0 gives 30, 2 gives 20 and 4 gives #N/A.
            if (nth == -1)
            {
                return string.Join(",", results.Select(r => r?.ToString() ?? ""));
            }
            else if (nth == 0)
            {
                return results.Last();
            }
            else if (nth > 0)
            {
                if (nth <= results.Count)
                    return results[nth - 1];
                else
                    return ExcelError.ExcelErrorNA;
            }
            else
            {
                return ExcelError.ExcelErrorNA;
            }
        }


        /// <summary>
        /// Matches the same way as MLookupGetRltReference, but reads Range.Value, whose array is
        /// 1-based, so rows and columns start at 1 and colIndex is used without adjustment. Empty
        /// target cells arrive as null and are skipped, and no matches gives #N/A rather than
        /// #NULL!.
        /// </summary>
        private static object MLookupGetRltRange(List<string> lookupList, ExcelReference arrArea, int colIndex, int nth)
        {
            Range areaRange = DnaHelper.ReferenceToRange(arrArea);
            // The caller sends only areas of at least 65536 rows here, and Range.Value returns
            // those as a 2D array.
            object[,] arrArea2 = areaRange.get_Value(Type.Missing) as object[,];
            int areaRows = arrArea2.GetLength(0);
            int areaCols = arrArea2.GetLength(1);
            int lookupCount = lookupList.Count;

            if (lookupCount > areaCols) return ExcelError.ExcelErrorNA;
            if (colIndex < 1 || colIndex > areaCols) return ExcelError.ExcelErrorNA;

            List<object> results = new List<object>();

            for (int r = 1; r <= areaRows; r++)
            {
                bool match = true;
                for (int c = 1; c <= lookupCount; c++)
                {
                    string cellValue = arrArea2[r, c]?.ToString() ?? "";
                    if (!string.Equals(cellValue, lookupList[c - 1], StringComparison.OrdinalIgnoreCase))
                    {
                        match = false;
                        break;
                    }
                }
                if (match)
                {
                    if (arrArea2[r, colIndex] != null)
                        results.Add(arrArea2[r, colIndex]);
                }
            }

            if (results.Count == 0) return ExcelError.ExcelErrorNA;

            if (nth == -1)
            {
                return string.Join(",", results.Select(r => r?.ToString() ?? ""));
            }
            else if (nth == 0)
            {
                return results.Last();
            }
            else if (nth > 0)
            {
                // A positive nth beyond the number of matches gives #N/A; within range it is
                // 1-based, so nth 1 is the first matching row from the top.
                if (nth <= results.Count)
                    return results[nth - 1];
                else
                    return ExcelError.ExcelErrorNA;
            }
            else
            {
                return ExcelError.ExcelErrorNA;
            }
        }

    }
}
