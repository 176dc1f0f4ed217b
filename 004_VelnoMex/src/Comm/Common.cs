using System;
using System.Diagnostics;
using ExcelDna.Integration;

namespace VelnoMex.UDF.Comm
{
    /// <summary>Common helpers of the Excel-DNA functions.</summary>
    public static class Common
    {
        /// <summary>Debug output, as 008's CommHelper.PR; never interrupts the caller.</summary>
        public static void PR(string dbgOutput)
        {
            try { Debug.WriteLine(dbgOutput); } catch { }
        }

        /// <summary>Any argument as a 2D array: an array stays, a reference gives its values, a single value a 1x1 array.</summary>
        public static object[,] To2DArray(object arg)
        {
            if (arg is ExcelReference r) arg = r.GetValue();
            if (arg is object[,] a) return a;
            return new object[,] { { arg } };
        }

        /// <summary>True for an empty cell, a missing argument and an empty text.</summary>
        public static bool IsEmptyCellValue(object v)
        {
            return v == null || v is ExcelEmpty || v is ExcelMissing || (v is string s && s.Length == 0);
        }
    }

    /// <summary>The Excel application the add-in runs in, as Excel-DNA hands it over.</summary>
    public static class GLB
    {
        public static Microsoft.Office.Interop.Excel.Application XlApp => ExcelDnaUtil.Application as Microsoft.Office.Interop.Excel.Application;
    }

    /// <summary>The title of Excel's main window (WPS shows its own name there).</summary>
    public static class WindowTitleApi
    {
        public static string GetExcelWindowTitle()
        {
            return Convert.ToString(GLB.XlApp?.Caption) ?? "";
        }
    }
}
