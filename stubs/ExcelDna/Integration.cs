// Stand-in for ExcelDna.Integration (Excel-DNA): the attributes, values and calls that the worksheet functions use,
// over the Excel stand-in in stubs/Office. References carry a sheet id handed out by SheetIds.
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Excel = Microsoft.Office.Interop.Excel;

namespace ExcelDna.Integration
{
    [AttributeUsage(AttributeTargets.Method)]
    public class ExcelFunctionAttribute : Attribute
    {
        public string Name, Description, Category, HelpTopic;
        public bool IsVolatile, IsHidden, IsExceptionSafe, IsMacroType, IsThreadSafe, IsClusterSafe, ExplicitRegistration;
        public ExcelFunctionAttribute() { }
        public ExcelFunctionAttribute(string description) { Description = description; }
    }

    [AttributeUsage(AttributeTargets.Parameter | AttributeTargets.ReturnValue)]
    public class ExcelArgumentAttribute : Attribute
    {
        public string Name, Description;
        public bool AllowReference;
        public ExcelArgumentAttribute() { }
        public ExcelArgumentAttribute(string description) { Description = description; }
    }

    public interface IExcelAddIn
    {
        void AutoOpen();
        void AutoClose();
    }

    public enum ExcelError
    {
        ExcelErrorNull = 0, ExcelErrorDiv0 = 7, ExcelErrorValue = 15, ExcelErrorRef = 23,
        ExcelErrorName = 29, ExcelErrorNum = 36, ExcelErrorNA = 42, ExcelErrorGettingData = 43
    }

    public sealed class ExcelEmpty { public static readonly ExcelEmpty Value = new ExcelEmpty(); private ExcelEmpty() { } }
    public sealed class ExcelMissing { public static readonly ExcelMissing Value = new ExcelMissing(); private ExcelMissing() { } }

    public class XlCallException : Exception
    {
        public int xlReturn;
        public XlCallException(int xlReturn) { this.xlReturn = xlReturn; }
    }

    /// <summary>A rectangle of cells on one sheet, 0-based as in Excel-DNA.</summary>
    public class ExcelReference
    {
        public int RowFirst { get; }
        public int RowLast { get; }
        public int ColumnFirst { get; }
        public int ColumnLast { get; }
        public IntPtr SheetId { get; }

        public ExcelReference(int row, int column) : this(row, row, column, column) { }
        public ExcelReference(int rowFirst, int rowLast, int columnFirst, int columnLast)
            : this(rowFirst, rowLast, columnFirst, columnLast, SheetIds.Active()) { }
        public ExcelReference(int rowFirst, int rowLast, int columnFirst, int columnLast, IntPtr sheetId)
        {
            RowFirst = rowFirst; RowLast = rowLast; ColumnFirst = columnFirst; ColumnLast = columnLast; SheetId = sheetId;
        }

        internal Excel.Range ToRange()
        {
            Excel.Worksheet ws = SheetIds.Sheet(SheetId);
            return ws.Range[ws.Cells[RowFirst + 1, ColumnFirst + 1], ws.Cells[RowLast + 1, ColumnLast + 1]];
        }

        internal static ExcelReference FromRange(Excel.Range r)
        {
            return new ExcelReference(r.Row - 1, r.Row + r.Rows.Count - 2, r.Column - 1, r.Column + r.Columns.Count - 2, SheetIds.Of(r.Worksheet));
        }

        /// <summary>A single cell gives its value, a larger rectangle an object[,] (0-based); empty cells are ExcelEmpty.</summary>
        public object GetValue()
        {
            Excel.Range r = ToRange();
            object v = r.Value2;
            if (v is object[,] a)
            {
                int rows = a.GetLength(0), cols = a.GetLength(1);
                var res = new object[rows, cols];
                for (int i = 0; i < rows; i++)
                    for (int j = 0; j < cols; j++)
                        res[i, j] = ExcelDnaUtil.ToDna(a[i + a.GetLowerBound(0), j + a.GetLowerBound(1)]);
                return res;
            }
            return ExcelDnaUtil.ToDna(v);
        }

        /// <summary>
        /// Writes the range from any caller and always returns true. In Excel-DNA the write goes
        /// through Excel's xlSet, which fails with an XlCallException when called from inside a
        /// worksheet function.
        /// </summary>
        public bool SetValue(object value)
        {
            ToRange().Value2 = value;
            return true;
        }
    }

    /// <summary>Sheet ids of the stand-in: one number per worksheet object seen.</summary>
    internal static class SheetIds
    {
        static readonly List<Excel.Worksheet> sheets = new List<Excel.Worksheet>();
        internal static IntPtr Of(Excel.Worksheet ws)
        {
            lock (sheets)
            {
                int i = sheets.IndexOf(ws);
                if (i < 0) { sheets.Add(ws); i = sheets.Count - 1; }
                return new IntPtr(i + 1);
            }
        }
        internal static Excel.Worksheet Sheet(IntPtr id) { lock (sheets) return sheets[id.ToInt32() - 1]; }
        internal static IntPtr Active() { return Of((Excel.Worksheet)ExcelDnaUtil.App.ActiveSheet); }
    }

    public static class XlCall
    {
        public const int xlCoerce = 8 | 0x4000, xlSheetNm = 10 | 0x4000;
        public const int xlfCaller = 89, xlfSum = 4, xlfEvaluate = 257, xlfReftext = 146;

        /// <summary>The cell whose formula is being evaluated; set by the loader around each call.</summary>
        [ThreadStatic] internal static ExcelReference Caller;

        public static object Excel(int xlFunction, params object[] parameters)
        {
            switch (xlFunction)
            {
                case xlfCaller:
                    if (Caller == null) throw new XlCallException(2);
                    return Caller;
                case xlCoerce:
                    return parameters[0] is ExcelReference r ? r.GetValue() : parameters[0];
                case xlSheetNm:
                    {
                        Excel.Worksheet ws = SheetIds.Sheet(((ExcelReference)parameters[0]).SheetId);
                        return "[" + ((Excel.Workbook)ws.Parent).Name + "]" + ws.Name;
                    }
                case xlfReftext:
                    {
                        Excel.Range rg = ((ExcelReference)parameters[0]).ToRange();
                        // Only the first parameter is read, so the text is always in R1C1 style.
                        // Excel's REFTEXT gives A1 style when its second argument asks for it.
                        return "[" + ((Excel.Workbook)rg.Worksheet.Parent).Name + "]" + rg.Worksheet.Name + "!" + rg.Address[true, true, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlR1C1];
                    }
                case xlfSum:
                    {
                        double sum = 0;
                        foreach (object p in parameters)
                        {
                            object v = p is ExcelReference r2 ? r2.GetValue() : p;
                            if (v is object[,] a) { foreach (object x in a) if (x is double d) sum += d; }
                            else if (v is double d2) sum += d2;
                        }
                        return sum;
                    }
                case xlfEvaluate:
                    {
                        object v = ExcelDnaUtil.App.Evaluate(parameters[0]);
                        if (v is Excel.Range rg) return ExcelReference.FromRange(rg);
                        return ExcelDnaUtil.ToDna(v);
                    }
            }
            // Any function code other than the six handled above throws XlCallException(2).
            // Excel-DNA passes every code on to Excel.
            throw new XlCallException(2);
        }
    }

    public static class ExcelDnaUtil
    {
        /// <summary>The host's Application; the loader sets it when the add-in is loaded.</summary>
        public static object Application { get; internal set; }
        internal static Excel.Application App => (Excel.Application)Application;

        /// <summary>A host value as Excel-DNA passes it: null is ExcelEmpty, numbers are double, error codes ExcelError.</summary>
        internal static object ToDna(object v)
        {
            if (v == null) return ExcelEmpty.Value;
            if (v is int i && i >= -2146826288 && i <= -2146826200) return (ExcelError)(i + 2146826288);
            if (v is int || v is long || v is float || v is decimal || v is short) return Convert.ToDouble(v);
            if (v is DateTime dt) return dt.ToOADate();
            return v;
        }
    }

    public delegate object ExcelFunc();

    public static class ExcelAsyncUtil
    {
        static readonly Dictionary<string, Task<object>> running = new Dictionary<string, Task<object>>();

        /// <summary>Runs func on a worker thread; the first call per (name, key) shows #N/A and later calls its result.</summary>
        public static object Run(string callerFunctionName, object callerParameters, ExcelFunc func)
        {
            string key = callerFunctionName + "\u0001" + ParamKey(callerParameters);
            Task<object> t;
            lock (running)
            {
                if (!running.TryGetValue(key, out t)) { t = Task.Run(() => func()); running[key] = t; }
            }
            // Blocks the calling thread until the task ends or the wait runs out. Excel-DNA never
            // waits here: it returns #N/A at once and recalculates the cell when the task
            // completes.
            if (!t.IsCompleted && !t.Wait(WaitMilliseconds)) return ExcelError.ExcelErrorNA;
            lock (running) running.Remove(key);
            return t.IsFaulted ? ExcelError.ExcelErrorValue : t.Result;
        }

        /// <summary>How long the stand-in waits for a result before answering #N/A (Excel would recalculate later).</summary>
        public static int WaitMilliseconds = 30000;

        static string ParamKey(object p)
        {
            if (p is object[] a) return string.Join("\u0002", Array.ConvertAll(a, x => Convert.ToString(x)));
            return Convert.ToString(p);
        }
    }
}

namespace ExcelDna.IntelliSense
{
    /// <summary>The IntelliSense server shows argument tips in Excel's window; the stand-in has none to show.</summary>
    public static class IntelliSenseServer
    {
        public static void Install() { }
        public static void Uninstall() { }
    }
}
