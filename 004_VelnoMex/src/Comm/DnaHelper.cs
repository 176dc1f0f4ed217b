using System;
using System.Collections.Generic;
using ExcelDna.Integration;
using Excel = Microsoft.Office.Interop.Excel;

namespace VelnoMex.UDF.Comm
{
    /// <summary>
    /// Argument helpers shared by the Excel-DNA functions: missing and empty arguments, references as COM ranges,
    /// and the numbers or flags read from an argument.
    /// </summary>
    public static class DnaHelper
    {
        /// <summary>True for an omitted argument, an empty cell and an empty text.</summary>
        public static bool IsMissOrEmpty(object arg)
        {
            if (arg is ExcelReference r) arg = r.GetValue();
            return arg == null || arg is ExcelMissing || arg is ExcelEmpty || (arg is string s && s.Length == 0);
        }

        /// <summary>The COM range of a reference: the workbook and sheet from xlSheetNm, the cells from its rows and columns.</summary>
        public static Excel.Range ReferenceToRange(ExcelReference xlRef)
        {
            if (xlRef == null) return null;
            string sheetName = (string)XlCall.Excel(XlCall.xlSheetNm, xlRef);
            int close = sheetName.LastIndexOf(']');
            string book = sheetName.Substring(1, close - 1);
            Excel.Application app = GLB.XlApp;
            Excel.Worksheet ws = (Excel.Worksheet)app.Workbooks[book].Worksheets[sheetName.Substring(close + 1)];
            return ws.Range[ws.Cells[xlRef.RowFirst + 1, xlRef.ColumnFirst + 1], ws.Cells[xlRef.RowLast + 1, xlRef.ColumnLast + 1]];
        }

        /// <summary>The text of a value or of a reference's first cell; missing and empty give "".</summary>
        public static string GetCellOrValueAsString(object arg)
        {
            if (arg is ExcelReference r) arg = r.GetValue();
            if (arg is object[,] a) arg = a.Length > 0 ? a[0, 0] : null;
            if (arg == null || arg is ExcelMissing || arg is ExcelEmpty) return "";
            if (arg is ExcelError) return null;
            return Convert.ToString(arg);
        }

        /// <summary>The part of a range inside its sheet's used range, as 010's RangeHelper.GetRangeValid.</summary>
        public static Excel.Range GetRangeValid(Excel.Range tar)
        {
            if (tar == null) return null;
            try { return tar.Application.Intersect(tar.Worksheet.UsedRange, tar); }
            catch { return null; }
        }

        /// <summary>A whole number from a number, a numeric text or a one-cell array; missing or empty gives the default.</summary>
        public static bool TryGetIntArg(object arg, int defaultValue, out int value)
        {
            value = defaultValue;
            if (arg is object[,] a && a.Length == 1) arg = a[0, 0];
            if (IsMissOrEmpty(arg)) return true;
            if (arg is bool) return false;
            if (!double.TryParse(Convert.ToString(arg), out double d) || d != Math.Floor(d)) return false;
            value = (int)d;
            return true;
        }

        /// <summary>A flag from TRUE/FALSE, a number (non-zero is true) or its text; missing or empty gives the default.</summary>
        public static bool TryGetBoolArg(object arg, bool defaultValue, out bool value)
        {
            value = defaultValue;
            if (arg is object[,] a && a.Length == 1) arg = a[0, 0];
            if (IsMissOrEmpty(arg)) return true;
            if (arg is bool b) { value = b; return true; }
            if (arg is double d) { value = d != 0; return true; }
            if (bool.TryParse(Convert.ToString(arg), out b)) { value = b; return true; }
            return false;
        }

        /// <summary>Whole numbers from one value or an array of them (e.g. {2,1}); missing or empty gives the default alone.</summary>
        public static bool TryGetIntListArg(object arg, int defaultValue, out List<int> values)
        {
            values = new List<int>();
            if (arg is object[,] a)
            {
                foreach (object x in a)
                {
                    if (IsMissOrEmpty(x)) continue;
                    if (!TryGetIntArg(x, defaultValue, out int v)) return false;
                    values.Add(v);
                }
                if (values.Count == 0) values.Add(defaultValue);
                return true;
            }
            if (!TryGetIntArg(arg, defaultValue, out int one)) return false;
            values.Add(one);
            return true;
        }
    }
}
