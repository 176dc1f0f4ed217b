/*
 * Finds, adds, copies, names and clears worksheets in an Excel workbook through Office Interop.
 * The add and copy helpers either place the new sheet after the last visible sheet or after the
 * very last sheet. In the second mode a hidden last sheet is briefly made visible and restored
 * afterwards. Sheet names are sanitized, given a fallback when empty, cut to 31 characters and
 * then made unique within the workbook by numbered suffixes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Excel = Microsoft.Office.Interop.Excel;

namespace VelnoMex.Utils
{
    public class WorkSheetHelper
    {
        /// <summary>
        /// Get the last sheet instance in the workbook
        /// </summary>
        /// <param name="ws"></param>
        /// <returns></returns>
        public static Excel.Worksheet GetLastSheet(Excel.Worksheet ws, bool ignoreHiddenSheet = false)
        {
            if (ws == null) return null;
            Excel.Workbook wb = (Excel.Workbook)ws.Parent;
            Excel.Worksheet lastSheet = null;
            if (ignoreHiddenSheet)
            {
                // Worksheets is 1-based, so this walks from the last index down; null is returned
                // when no sheet is visible.
                for (var i = wb.Worksheets.Count; i >= 1; i += -1)
                {
                    if (((Excel.Worksheet)wb.Worksheets[i]).Visible == Excel.XlSheetVisibility.xlSheetVisible)
                    {
                        lastSheet = (Excel.Worksheet)wb.Worksheets[i];
                        break;
                    }
                }
            }
            else
            {
                lastSheet = (Excel.Worksheet)wb.Worksheets[wb.Worksheets.Count];
            }
            return lastSheet;
        }
        public static Excel.Worksheet AddNewSheetToEndAndGetIt(Excel.Worksheet ws, bool ignoreHiddenSheet = false)
        {
            if (ws == null) return null;
            Excel.Worksheet lastSheet = null;
            Excel.Worksheet newSheet = null;
            Excel.Workbook wb = (Excel.Workbook)ws.Parent;
            if (ignoreHiddenSheet)
            {
                lastSheet = GetLastSheet(ws, true);
                // Inserting after the last visible sheet leaves any trailing hidden sheets behind
                // the new one.
                newSheet = (Excel.Worksheet)wb.Worksheets.Add(Type.Missing, lastSheet, Type.Missing, Type.Missing);
            }
            else
            {
                lastSheet = (Excel.Worksheet)wb.Worksheets[wb.Worksheets.Count];
                var wsVisible = lastSheet.Visible;
                // The last sheet is shown temporarily around the insert and its original
                // visibility is restored right after, so the new sheet ends up last.
                if (wsVisible == Excel.XlSheetVisibility.xlSheetHidden || wsVisible == Excel.XlSheetVisibility.xlSheetVeryHidden)
                    lastSheet.Visible = Excel.XlSheetVisibility.xlSheetVisible;
                wb.Worksheets.Add(Type.Missing, wb.Worksheets[wb.Worksheets.Count], Type.Missing, Type.Missing);
                lastSheet.Visible = wsVisible;
                newSheet = (Excel.Worksheet)wb.Worksheets[wb.Worksheets.Count];
            }
            return newSheet;
        }
        public static Excel.Worksheet CopySheetToEndAndGetIt(Excel.Worksheet ws, bool ignoreHiddenSheet = false)
        {
            Excel.Workbook wb = (Excel.Workbook)ws.Parent;
            Excel.Worksheet lastSheet = null;
            Excel.Worksheet copiedSheet = null;
            if (ignoreHiddenSheet)
            {
                lastSheet = GetLastSheet(ws, true);
                ws.Copy(Type.Missing, lastSheet);
                // The copy lands immediately after lastSheet, hence Index + 1.
                copiedSheet = (Excel.Worksheet)wb.Worksheets[lastSheet.Index + 1];
            }
            else
            {
                lastSheet = (Excel.Worksheet)wb.Worksheets[wb.Worksheets.Count];
                var wsVisible = lastSheet.Visible;
                if (wsVisible == Excel.XlSheetVisibility.xlSheetHidden || wsVisible == Excel.XlSheetVisibility.xlSheetVeryHidden)
                    lastSheet.Visible = Excel.XlSheetVisibility.xlSheetVisible;
                ws.Copy(Type.Missing, wb.Worksheets[wb.Worksheets.Count]);
                lastSheet.Visible = wsVisible;
                copiedSheet = (Excel.Worksheet)wb.Worksheets[wb.Worksheets.Count];
            }
            return copiedSheet;
        }
        public static Excel.Worksheet GetCopyLastSheet(Excel.Worksheet ws)
        {
            Excel.Application oExcelApp = ws.Application;
            Excel.Workbook wb = (Excel.Workbook)ws.Parent;
            ws.Copy(Type.Missing, wb.Worksheets[wb.Worksheets.Count]);
            // Relies on Excel activating the copy it has just made.
            return (Excel.Worksheet)oExcelApp.ActiveSheet;
        }
        public static bool CheckSheetNameLength(string wsName)
        {
            // True only for lengths 1 to 31.
            if (wsName.Length > 0)
            {
                if (wsName.Length > 31)
                    return false;
                else
                    return true;
            }
            else
                return false;
        }
        /// <summary>
        /// 替换非法字符
        /// </summary>
        /// <param name="wsName"></param>
        /// <returns></returns>
        public static string ReplaceIllegalCharInSheetName(string wsName)
        {
            // 工作表名不能带特殊符号。也不能跟已存在的sheet重名！非法字符 ：、/、？、*、[、/、\ ] 
            string replaceChar = "_";
            // Each of colon, slash, backslash, question mark, asterisk, square brackets and
            // apostrophe becomes an underscore, for example "a/b" becomes "a_b".
            return wsName.Replace(":", replaceChar).Replace("/", replaceChar).Replace("\\", replaceChar).Replace("?", replaceChar).Replace("*", replaceChar).Replace("[", replaceChar).Replace("]", replaceChar).Replace("'", replaceChar);
        }
        /// <summary>
        /// 将工作表名修改成合法的名称
        /// </summary>
        /// <param name="wsName"></param>
        /// <returns></returns>
        public static string ToValidLengthSheetName(string wsName)
        {
            var finalName = ReplaceIllegalCharInSheetName(wsName);
            // Applied after replacement, which never changes the length, so only an empty input
            // gets the fallback name.
            if (finalName.Length == 0) finalName = "空值"; // 不能为空
            else if (finalName.Length > 31)
                finalName = finalName.Substring(0, 31);
            return finalName;
        }
        // 检查工作表名重复后修改
        public static string GetNewWorksheetName(ref Excel.Worksheet ws,
                               string newWsName)
        {
            string result;
            try
            {
                // 工作表名不能带特殊符号。也不能跟已存在的sheet重名！非法字符 ：、/、？、*、[、/、\ ] 
                newWsName = ToValidLengthSheetName(newWsName);
                List<string> wsCollection = new List<string>();
                // 工作簿含有的工作表集合 
                foreach (Excel.Worksheet sheet in ((Excel.Workbook)ws.Parent).Worksheets)
                {
                    // Names are lowered so the duplicate check below is case-insensitive.
                    wsCollection.Add(sheet.Name.ToLower());
                }
                string baseName = newWsName;
                int i = 1;
                while(wsCollection.Contains(newWsName.ToLower()))
                {
                    // 如果已存在（含在集合中）
                    // 重命名
                    string suffix = "-" + Convert.ToString(i);
                    // The base is shortened so base plus suffix stays within 31: a 31-character
                    // base with suffix "-1" keeps 29 characters, and the counter grows until no
                    // existing sheet has the name.
                    newWsName = baseName.Substring(0, Math.Min(baseName.Length, 31 - suffix.Length)) + suffix;
                    i = i + 1;
                }
                result = newWsName;
            }
            catch(Exception ex)
            {
                // On any error the sheet's current name is returned instead of a new one.
                result = ws.Name;
            }
            return result;
        }

        public static void ClearSheet(Excel.Worksheet ws)
        {
            // Cells.Delete removes every cell rather than only clearing values, and shapes are
            // removed separately afterwards.
            ws.Cells.Delete();
            foreach(Excel.Shape shp in ws.Shapes)
            {
                shp.Delete();
            }
        }
    }
}
