/*
 * Excel worksheet functions under the FF prefix that expose what Excel has no built-in formula
 * for: a cell's comment text, a sheet name by position, a cell's formula text, the result of
 * evaluating an expression string, and an expression with its cell addresses replaced by those
 * cells' current values. Each function turns its argument into an Excel range or evaluates text
 * through the Excel application. Bad input comes back as an Excel error value rather than as an
 * exception. EvaluateRange calls GetRangeAddrList to find the addresses it substitutes.
 */
using ExcelDna.Integration;
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using Excel = Microsoft.Office.Interop.Excel;
using VelnoMex.UDF.Comm;
using System.Text.RegularExpressions;
using System.Linq;

namespace VelnoMex.UDF
{
	public class UDF_Functions
    {

        #region 单元格批注内容

        [ExcelFunction(
               Name = "FF.Comment",
               Description = "获取单元格批注文本，支持跨工作表引用",
               IsThreadSafe = false,
               IsMacroType = true,
               Category = "表格助手-扩展函数")]
        public static object Comment(
            [ExcelArgument(Name = "单元格", Description = "单个单元格引用 (如 A1 或 Sheet2!B3)", AllowReference = true)] object cellRef)
        {
            // Both COM objects start as null, so the finally block releases only the ones that
            // were actually obtained, whichever step fails.
            Excel.Range rng = null;
            Excel.Comment comm = null;

            try
            {
                // 1. 解析输入参数
                var excelRef = cellRef as ExcelReference;
                // A typed string or number cannot carry a comment, so any argument that is not a
                // reference gives #VALUE!.
                if (excelRef == null) return ExcelError.ExcelErrorValue;

                // 2. 转换为Range对象
                rng = DnaHelper.ReferenceToRange(excelRef);

                // 3. 验证单元格唯一性
                if (rng.Cells.Count > 1) return ExcelError.ExcelErrorValue;

                // 4. 获取批注内容
                comm = rng.Comment;
                // A cell without a comment has a null Comment, which yields empty text instead of
                // an error.
                return comm?.Text() ?? string.Empty;
            }
            catch (COMException comEx)
            {
                // COM failures come back as text in the cell rather than as an Excel error value;
                // other exception types are not caught here.
                return $"COM Error: {comEx.Message}";
            }
            finally
            {
                // 5. 释放COM资源
                if (comm != null) Marshal.ReleaseComObject(comm);
                if (rng != null) Marshal.ReleaseComObject(rng);
            }

        }
   
        #endregion
   
        #region 获取当前工作表名
        
        [ExcelFunction(Name = "FF.SheetName",
               IsVolatile = false,
               Description = "根据序号获取表名",
               IsMacroType = true,
               Category = "表格助手-扩展函数")]
        public static object SheetName(
            [ExcelArgument(Name = "序号", Description = "工作表的序号，从1开始")] int index,
            [ExcelArgument(Name = "是否忽略隐藏表", Description = "是否忽略，输入True或False。默认False(不忽略)")] bool ignoreHide = false) 
		{
			if (DnaHelper.IsMissOrEmpty(index))
			{
                return ExcelError.ExcelErrorNA;
            }
				
			// Positions start at 1, so 0 or a negative index gives #N/A.
			if (index <= 0)
			{
                return ExcelError.ExcelErrorNA;
            }

            // The workbook is found through the calling cell, so the index counts the sheets of
            // the workbook that holds the formula, not the active one.
            ExcelReference callRef = (ExcelReference)XlCall.Excel(XlCall.xlfCaller);
			Excel.Range curRng = DnaHelper.ReferenceToRange(callRef);
			Excel.Workbook book = (Excel.Workbook)curRng.Worksheet.Parent;

			// Worksheets counts hidden sheets too: with 3 sheets, index 4 gives #NULL!, while
			// index 3 names the last tab even if it is hidden.
			if (index > book.Worksheets.Count)
			{
				// 索引越界
				return ExcelError.ExcelErrorNull;
			}

			// 获取工作表对象
			Excel.Worksheet sheet = (Excel.Worksheet)book.Worksheets[index];
			if (sheet == null)
            {
						// 索引越界
				return ExcelError.ExcelErrorNull;
			}
            else if (ignoreHide)
            {
                // Hidden sheets are not skipped when counting. With ignoreHide true and sheets A,
                // B (hidden), C, index 2 returns #NULL! rather than "C".
                if (sheet.Visible != Excel.XlSheetVisibility.xlSheetVisible)
                {
                    return ExcelError.ExcelErrorNull;
                }
                else
                {
                    // 返回表名（处理特殊字符）
                    return sheet.Name;
                }
            }
            else return sheet.Name;
			
		}
        #endregion

        #region 返回公式
        [ExcelFunction(Name ="FF.Formula",
            IsVolatile =false,
            Description = "获取单元格的公式内容",
            IsMacroType = true,
            Category = "表格助手-扩展函数")]
        public static object Formula([ExcelArgument(Name ="一个单元格", AllowReference =true,Description ="含有公式的一个单元格")] object oneCell)
        {
            // A missing or empty argument gives #N/A, and a non-reference value gives #VALUE!,
            // since a constant has no formula to return.
            if (DnaHelper.IsMissOrEmpty(oneCell))
            {
                return ExcelError.ExcelErrorNA;
            }
            else if (!(oneCell is ExcelReference))
            {
                return ExcelError.ExcelErrorValue;
            }
            else
            {
                ExcelReference excelRef = (ExcelReference)oneCell;
                Excel.Range curRng = DnaHelper.ReferenceToRange(excelRef);
                string ret;
                // Only the top-left cell of a multi-cell range is read, which also keeps
                // HasFormula a plain bool so the cast holds.
                curRng = (Excel.Range)curRng.Cells[1, 1];
                if ((bool)curRng.HasFormula)
                {
                    //如果有公式则返回公式本身
                    ret = curRng.Formula.ToString();
                }
                else ret = "";    //如果无公式则返回空文本
                // A formula comes back in A1 form with its leading equals sign, as Range.Formula
                // gives it; a constant cell gives empty text.
                return ret;
            }
        }
        #endregion
        
        
        
        #region 表达式求值处理 EvaluateExp 表达式

        /// <summary>
        /// 将表达式转为计算结果，如1个单元格中是 =3*6 ，执行此函数，可以将 3*6转为 18
        /// </summary>
        /// <param name="orgValue"></param>
        /// <returns></returns>
        [ExcelFunction(Name = "FF.EvaluateExp", 
            IsVolatile = false,
            Description = "将表达式转为计算结果，如5*6 转为 30", 
            Category = "表格助手-扩展函数")]
        public static object EvaluateExp([ExcelArgument(Name = "表达式",Description ="输入文本或选一个单元格")]object orgValue)
        {
			try
			{
                if (DnaHelper.IsMissOrEmpty(orgValue))
                {
                    return ExcelError.ExcelErrorNA;
                }
                // The argument is used as text, so a cell holding the text "5*6" becomes the
                // string that is evaluated.
                string strFlaTemp = orgValue.ToString();
                Common.PR("EvaluateExp: " + strFlaTemp);
                object evalResult = GLB.XlApp.Evaluate(strFlaTemp);
                // Application.Evaluate hands Excel errors back as int codes, so an int result is
                // treated as a failure and mapped to #NULL!, as is any exception.
                if (evalResult is int) return ExcelError.ExcelErrorNull;
                return evalResult;
            }
            catch
            {
                return ExcelError.ExcelErrorNull;
            }
        }


        /// <summary>
        /// Volatile because the addresses exist only as text inside the expression, so Excel
        /// records no dependency on those cells; recalculating on every change keeps the
        /// substituted values current.
        /// </summary>
        [ExcelFunction(Name = "FF.EvaluateRange", IsVolatile = true, Category = "表格助手-扩展函数", Description = "将表达式中的单元格转为单元格中的数值，如A1的内容是B1+6，B1的内容是3，则A1转为3+6")]
        public static object EvaluateRange([ExcelArgument(Name = "表达式", Description = "输入文本或选一个单元格",AllowReference =true)]object orgValue)
        {
            if (DnaHelper.IsMissOrEmpty(orgValue))
            {
                return ExcelError.ExcelErrorNA;
            }
            
            string sFormula;
            // A referenced cell supplies its value (for example text such as "B1+6"), not its
            // formula. A string is used as it is. Numbers, booleans and errors are returned as
            // plain text with nothing substituted.
            if (orgValue is ExcelReference strRef)
            {
                sFormula = strRef.GetValue()?.ToString() ?? "";
            }
            else if (orgValue is string str)
            {
                sFormula = str; // 表达式 string
            }
            else
            {
                
                return orgValue.ToString();
            }
            List<string> rangeAddrList = new List<string>();
            // A range such as A1:B2 is not found as one token; its two ends are collected and
            // replaced separately.
            GetRangeAddrList(sFormula, ref rangeAddrList);

            rangeAddrList = rangeAddrList.OrderByDescending(s => s.Length).ToList();
            // Maps each address text to the value text that replaces it.
            Dictionary<string, string> replacements = new Dictionary<string, string>();
            // The cell holding this formula, whose sheet the addresses are read on.
            ExcelReference caller = XlCall.Excel(XlCall.xlfCaller) as ExcelReference;
            foreach (var inputAddress in rangeAddrList)
            {
                if (replacements.ContainsKey(inputAddress)) continue;

                object result;
                try
                {
                    // xlfEvaluate resolves the address text against the active sheet, so the
                    // reference is moved onto the sheet holding the formula.
                    ExcelReference cellRef = (ExcelReference)XlCall.Excel(XlCall.xlfEvaluate, inputAddress);
                    // caller is null when the function is not called from a cell; the reference
                    // then stays on the sheet that xlfEvaluate chose.
                    if (caller != null)
                        cellRef = new ExcelReference(cellRef.RowFirst, cellRef.RowLast, cellRef.ColumnFirst, cellRef.ColumnLast, caller.SheetId);
                    result = cellRef.GetValue();

                }
                catch (Exception)
                {
                    // Any failure to resolve or read an address is recorded as the ExcelErrorValue
                    // error, which the formatting below turns into its enum name.
                    result = ExcelError.ExcelErrorValue;
                }

                string formattedValue;
                // Numbers use default ToString, so 3 gives "3". Booleans are upper-cased to TRUE
                // or FALSE, as Excel writes them. Errors become their enum name, such as
                // "ExcelErrorDiv0". Empty cells become empty text.
                if (result is double num)
                {
                    formattedValue = num.ToString();
                }
                else if (result is string s)
                {
                    formattedValue = s;
                }
                else if (result is bool b)
                {
                    formattedValue = b.ToString().ToUpper();
                }
                else if (result is ExcelError err)
                {
                    formattedValue = err.ToString();
                }
                else if (result == null || result is ExcelEmpty || result is ExcelMissing)
                {
                    formattedValue = ""; // 空单元格通常在公式中被视为0或空文本，这里设为空
                }
                else
                {
                    formattedValue = result.ToString(); // 其他类型
                }
                replacements[inputAddress] = formattedValue;
            }
                        
            foreach (var kvp in replacements)
            {
                // The boundaries stop A1 from matching inside A10, AA1 or $A1, so the replacement
                // order does not change the result.
                sFormula = Regex.Replace(sFormula, @"(?<![\w$])" + Regex.Escape(kvp.Key) + @"\b", kvp.Value);
            }
            
            // With B1 holding 3, the text "B1+6" comes back as "3+6". The result is text and is
            // not calculated.
            return sFormula;
        }

        /// <summary>
        /// Adds each distinct match to lst in order of first appearance; the return value is always
        /// null and the caller ignores it.
        /// </summary>
        static object GetRangeAddrList(string str,ref List<string> lst)
        {
            // Matches an optional $, 1 to 3 letters, an optional $ and 1 to 7 digits, not preceded
            // by a letter, digit, underscore or $, and ending at a word boundary. So "B1", "$B$1"
            // and "AB12" match, but "B1" inside "AB1" or "$B1" is not taken on its own.
            Regex reg = new Regex(@"(?<![\w$])([$]?[A-Za-z]{1,3}[$]?[0-9]{1,7})\b");

            var mc = reg.Matches(str);
            foreach (Match item in mc)
            {
                if (!lst.Contains(item.Value))
                {
                    lst.Add(item.Value);
                }
            }
            return null;
        }
        #endregion


    }



}
