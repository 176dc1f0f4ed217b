using ExcelDna.Integration;
using VelnoMex.UDF.Comm;
using System;
using System.Linq;
using System.Collections.Generic;

namespace VelnoMex.UDF.UDF
{
    /// <summary>
    /// 数学函数
    /// </summary>
    public class UDF_Math
    {
        #region base,自定义进制
        /// <summary>
        /// 进制转换-新增小数，最小长度，特殊字符替换
        /// </summary>
        /// <param name="cell">数值</param>
        /// <param name="originBase">被转换的进制数:2,8,10,16，0表示自动识别(0b二进制/0o八进制/0x十六进制)</param>
        /// <param name="targetBase">目标进制数:2,8,10,16</param>
        /// <param name="minLen">最小长度，不足用0左补</param>
        /// <param name="cITo">i替换 忽略大小写 [0:9][A:Z]</param>
        /// <param name="cOto">o替换 忽略大小写 [0:9][A:Z]</param>
        [ExcelFunction(Name = "FF.Base", Category = "示例工具-扩展函数"
            , IsVolatile = false
            , Description = @"进制转换，支持小数、最小长度、特殊字符替换。原始进制为0时自动识别(0b二进制/0o八进制/0x十六进制)")]
        public static object Base(
            [ExcelArgument(Name = "数值", Description = "待转换的数值")]
            object cell,
            [ExcelArgument(Name = "原始进制", Description = "原始进制，0表示自动识别(0b/0o/0x)")]
            int originBase,
            [ExcelArgument(Name = "目标进制", Description = "目标进制")]
            int targetBase,
            [ExcelArgument(Name = "最小长度", Description = "最小长度，不足补零")]
            int minLen = 0,
            [ExcelArgument(Name = "自定义I字符", Description = "自定义I字符")]
            string cITo = "I",
            [ExcelArgument(Name = "自定义O字符", Description = "自定义O字符")]
            string cOto = "O")
        {
            //这里不要用checkboxform这类控件会报错
            try
            {
                string val = Convert.ToString(cell);
                // Empty or missing cell text gives #N/A before any table or base work is done.
                if (string.IsNullOrEmpty(val))  return ExcelError.ExcelErrorNA;

                string[] replaceChars = new string[] { cITo, cOto };
                string[] orgChars = GetOrgChars(replaceChars);

                //处理前缀
                string str = val.Trim().ToUpper();
                // detectedBase keeps the caller's base unless auto-detection replaces it below.
                int detectedBase = originBase;
                
                // With base 0 a prefix is mandatory, so text without 0b, 0o or 0x, including plain
                // decimal, gives #NUM!. The stripped text is stored back into cell for CheckValue;
                // otherwise CheckValue sees the original, untrimmed cell text.
                if (originBase == 0)
                {
                    // 自动识别进制
                    if (!DetectBaseFromPrefix(ref str, out detectedBase))
                    {
                        return ExcelError.ExcelErrorNum;
                    }
                    cell = str;
                }
                
                // Validation rejects negative numbers, dates and any symbol whose table index is
                // at or above the source base, so 'G' in base 16 gives #NUM!.
                if (!CheckValue(ref cell, detectedBase, orgChars))
                    return ExcelError.ExcelErrorNum;
                // The checked text carries the custom I and O symbols; it is what gets converted.
                str = (string)cell;

                string res = "";
                bool isErr = false;
                // Decimal text needs no digit parsing; TenToAny reads it directly as a double.
                if (detectedBase == 10)
                {
                    //10进制Converts中的方法不支持10进制
                    res = TenToAny(str, (short)targetBase, orgChars);
                    if (string.IsNullOrEmpty(res)) isErr = true;
                }
                else
                {
                    //1解析
                    string[] chars = new string[detectedBase + 1];
                    // chars holds only the first detectedBase symbols plus one unused null slot,
                    // so AnyToTen cannot match a symbol outside the base or the '.' at index 36;
                    // '.' is handled by splitting instead.
                    Array.Copy(orgChars, 0, chars, 0, detectedBase);
                    // AnyToTen returns empty text for an unknown symbol and null on an exception,
                    // and both end as an empty res.
                    string ten = AnyToTen(str, (short)detectedBase, chars);
                    //1解析
                    if (targetBase == 10)
                    {
                        // With target 10 the decimal text from AnyToTen is the result, including a
                        // fraction of up to 8 digits.
                        res = ten;
                    }
                    else
                    {   //1转换
                        // Example: '1A' in base 16 becomes '26' from AnyToTen, then '11010' here
                        // for target base 2.
                        res = TenToAny(ten, (short)targetBase, orgChars);
                    }
                    if (string.IsNullOrEmpty(res)) isErr = true;
                }

                //处理最小长度
                if (!isErr && minLen > 0 && res.Length < minLen)
                {
                    // Padding counts the whole text, including any '.' and fraction, so '101.1'
                    // with minLen 8 becomes '000101.1'.
                    res = res.PadLeft(minLen, '0');
                }

                // Every conversion failure ends here as #NAME?, the same value an unexpected
                // exception produces below.
                if (string.IsNullOrEmpty(res)) return ExcelError.ExcelErrorName;

                return res;

            }
            catch
            {
                return ExcelError.ExcelErrorName;
            }
        }

        /// <summary>
        /// 从前缀检测进制
        /// </summary>
        /// <param name="str">数值字符串</param>
        /// <param name="detectedBase">检测到的进制</param>
        /// <returns>是否检测成功</returns>
        private static bool DetectBaseFromPrefix(ref string str, out int detectedBase)
        {
            // The default matters only on success; on failure Base returns #NUM! without reading
            // it.
            detectedBase = 10; // 默认十进制
            
            // At least three characters are required so a digit follows the two-character prefix;
            // '0x' alone fails.
            if (string.IsNullOrEmpty(str) || str.Length < 3)
            {
                return false;
            }
            
            // Base upper-cases the text first, so '0b', '0o' and '0x' arrive as '0B', '0O' and
            // '0X'.
            string prefix = str.Substring(0, 2);
            
            switch (prefix)
            {
                case "0B":
                    detectedBase = 2;
                    // The prefix is removed through the ref parameter, so later validation sees
                    // only digits.
                    str = str.Substring(2);
                    return true;
                case "0O":
                    detectedBase = 8;
                    str = str.Substring(2);
                    return true;
                case "0X":
                    detectedBase = 16;
                    str = str.Substring(2);
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>
        /// 获取原始字符集，37个字符
        /// (code):"0 1 2 3 4 5 6 7 8 9 A B C D E F G H I J K L M N O P Q R S T U V W X Y Z ."
        /// </summary>
        private static string[] GetOrgChars(string[] replaceChars)
        {
            // Index equals digit value: 0-9 map to '0'-'9' and 10-35 to 'A'-'Z' through code
            // points 48+i and 55+i, so 55+10 is 65, 'A'. Index 36 holds '.', which is never used
            // as a digit value.
            string[] orgChars = new string[37];
            for (int i = 0; i <= 9; i++)
            {
                orgChars[i] = ((char)(48 + i)).ToString();
            }
            for (int i = 10; i <= 35; i++)
            {
                orgChars[i] = ((char)(55 + i)).ToString();
            }
            orgChars[36] = ".";
            orgChars[18] = replaceChars[0];
            orgChars[24] = replaceChars[1];

            return orgChars;
        }

        /// <summary>
        /// 十进制转任意进制 
        /// 不带小数时正数为小数形式可能有问题 0.99.toString(2),负数也有问题 -0.1.toString(8)=-0. 自己重写
        /// </summary>
        /// <param name="data">10进制值</param>
        /// <param name="baseTo">目标进制</param>
        static string TenToAny(string data, short baseTo, string[] orgChars)
        {
            // The integer part goes through TenToAnyOnlyIntegerPart and the fraction is expanded
            // here by repeated multiplication.
            if (string.IsNullOrEmpty(data)) return data;
            // Base 1 cannot represent values, so it gives empty text, which Base reports as an
            // error.
            if (baseTo == 1) return ""; //一进制和val.Length无关，无法表示的

            try
            {
                // Floor of the parsed double is the integer part; the input is never negative
                // because CheckValue rejects a leading '-'.
                long intg = Convert.ToInt64(Math.Floor(Convert.ToDouble(data)));
                double doub = 0;
                bool hasDoub = false;
                if (data.Contains("."))
                {
                    double dTemp = Convert.ToDouble(data);
                    // The fraction is computed only when the text has a '.', and '5.0' yields doub
                    // 0, so no fraction is written.
                    doub = dTemp - intg;
                    if (doub != 0)
                        hasDoub = true;
                }
                string res = TenToAnyOnlyIntegerPart(intg, baseTo, orgChars);  //更正历史bug ，主要是负数的问题

                if (hasDoub)
                {
                    int len = 0;
                    List<string> power = new List<string>();
                    // Each pass multiplies the fraction by the base and takes the whole part as
                    // the next digit. Example 0.625 to base 2: 1.25 gives 1, 0.5 gives 0, 1.0
                    // gives 1, leaving 0 and producing '.101'. Non-terminating fractions stop
                    // after 32 digits.
                    while (doub > 0 && len < 32)  //0.1转10进制会出现无限小数，限制长度
                    {
                        doub *= baseTo;
                        int item = Convert.ToInt32(Math.Floor(doub));
                        power.Add(item.ToString());
                        doub -= item;
                        len++;
                    }
                    string ints = "";
                    for (int i = 0; i < power.Count; i++)
                    {
                        int itemInt = int.Parse(power[i]);
                        string itemString = orgChars[itemInt];
                        ints += itemString;
                    }
                    res = res + "." + ints;
                }

                return res;
            }
            catch (Exception)
            {
                return "";
            }
        }

        /// <summary>
        /// 十进制转任意进制,考虑全面
        /// 从库例子里面还原的程序，无法集成到一个方法里
        /// </summary>
        private static string TenToAnyOnlyIntegerPart(long data, short baseTo, string[] orgChars)
        {
            try
            {
                string everyResult = "";
                // Recursion emits the most significant digit first: each call converts the
                // quotient, then appends the remainder's symbol. Example 10 to base 2: quotients
                // 5, 2, 1, 0 with remainders 0, 1, 0, 1 build '1', '10', '101', '1010'.
                long every = data / baseTo; //商
                int remainder = (int)(data % baseTo);  //余数
                // A zero quotient ends the recursion, so input 0 yields the single symbol at index
                // 0.
                if (every == 0)
                    everyResult = orgChars[remainder].ToString();
                else
                {
                    everyResult = TenToAnyOnlyIntegerPart(every, baseTo, orgChars);
                    if (everyResult != null)
                    {
                        everyResult = everyResult + orgChars[remainder].ToString();
                    }
                }

                return everyResult;
            }
            catch (Exception)
            {
                // Any exception, such as division by a zero base or a remainder past the 37-symbol
                // table, gives empty text.
                return "";
            }
        }

        /// <summary>
        /// 任意进制转换为十进制
        /// </summary>
        /// <param name="data">需要转换数值</param>
        /// <param name="od">被转换的数值的进制</param>
        static string AnyToTen(string data, short od, string[] orgChars)
        {
            if (string.IsNullOrEmpty(data)) return data;
            // Without a '.', the whole text is the integer part; a trailing '.' leaves the
            // fraction empty, and it is then ignored.
            string integer = data, decimals = ""; //整数，小数
            bool isDecimals = false;
            if (data.Contains("."))
            {
                string[] dataSplit = data.Split('.');
                integer = dataSplit[0];
                decimals = dataSplit[1];
                if (!String.IsNullOrEmpty(decimals))
                {
                    isDecimals = true;
                }
            }

            try
            {
                string res = "";
                long resLong = 0, len = integer.Length - 1;   //转换结果;
                // Each symbol's table index is its digit value, weighted by the base raised to its
                // position from the right. Example '1A' in base 16: 1*16 + 10*1 = 26.
                for (int i = 0; i <= len; i++)
                {
                    string everyStr = integer[i].ToString().ToUpper();
                    int everyInt = Array.IndexOf(orgChars, everyStr);
                    if (everyInt == -1) return "";   //222.22.22.2，字符串里多个.，会导致This method supports only arrays of at most one-dimension.异常，现在直接返回错误
                    resLong += Convert.ToInt64(everyInt * Math.Pow(od, len - i));
                }
                res = resLong.ToString();

                if (isDecimals)
                {
                    double resDouble = 0;

                    // Fraction digits take negative powers: '8' right after the point in base 16
                    // gives 8/16 = 0.5.
                    for (int i = 0; i < decimals.Length; i++)
                    {
                        string everyStr = decimals[i].ToString().ToUpper();
                        int everyInt = Array.IndexOf(orgChars, everyStr);
                        if (everyInt == -1) return "";   //222.22.22.2，字符串里多个.，会导致This method supports only arrays of at most one-dimension.异常，现在直接返回错误
                        resDouble += everyInt * Math.Pow(od, 0 - (i + 1));
                    }

                    resDouble = Math.Round(resDouble, 8);   //0.0123456789*16结果2.197530864719999E-05 类似结果
                    // Formatting with '0.0#######' and keeping the text after the point appends up
                    // to 8 fraction digits to the integer result, so 26 and 0.5 give '26.5'.
                    res = resLong + "." + resDouble.ToString("0.0#######").Split('.')[1];
                }
                return res;
            }
            catch (Exception)
            {
                // Null, for example when a weighted digit exceeds the long range, is treated by
                // Base as failure just like empty text.
                return null;
            }

        }

        /// <summary>
        /// 检查imputValue是否有效
        /// </summary>
        private static bool CheckValue(ref object obj, int od, string[] orgChars)
        {
            try
            {
                // Upper-casing lets lower-case digits match the upper-case table.
                string val = obj?.ToString()?.ToUpper();
                if (DnaHelper.IsMissOrEmpty(obj)) return false;
                if (obj is DateTime) return false;
                // A leading '-' is rejected, so every later conversion works on non-negative
                // values only.
                if (val[0] == '-') return false;   //不支持负数
                if (od >= 19 && orgChars[18] != "I")
                {
                    val = val.Replace("I", orgChars[18]);
                }
                if (od >= 25 && orgChars[24] != "O")
                {
                    val = val.Replace("O", orgChars[24]);
                }

                //False 要替换i，o，没有定义的非法字符,大于本进制且不为小数点字符返回False
                for (int i = 0; i < val.Length; i++)
                {
                    // A symbol must exist in the table and, unless it is '.', have an index below
                    // the base. Example: in base 8, '7' passes and '8' fails.
                    if (!orgChars.Contains(val[i].ToString()))
                        return false;
                    else if (val[i] != '.' && Array.IndexOf(orgChars, val[i].ToString()) >= od)
                        return false;
                }
                // The normalised text replaces the caller's object, and Base converts that text.
                obj = val.ToString();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        #endregion 
        }

        /// <summary>
        /// 解决WPS不支持monodash中round函数银行家舍入规则的问题，降低两者间因舍入规则出现的错误。规则：4舍6入5留双
        /// </summary>
        /// <param name="orgValue">数值或选一个单元格 double，可以使用文本形式的数据</param>
        [ExcelFunction(Name = "FF.RoundBank", Category = "示例工具-扩展函数", Description = "数据修约，四舍六入五留单/成双", IsVolatile = true)]
        public static object RoundBank(
            [ExcelArgument(Name = "数值", Description = "输入数值或选一个单元格", AllowReference = true)] object orgValue,
            [ExcelArgument(Name = "保留几位小数", Description = "保留几位小数")] object n)
        {
            try
            {
                // 解析 ExcelReference 为实际值
                if (orgValue is ExcelReference)
                {
                    // A reference is coerced to its value so the parsing below sees a number or
                    // text rather than the reference.
                    orgValue = XlCall.Excel(XlCall.xlCoerce, orgValue);
                }
                
                if (DnaHelper.IsMissOrEmpty(orgValue)) return ExcelError.ExcelErrorNA;
                if (DnaHelper.IsMissOrEmpty(n)) return ExcelError.ExcelErrorNA;

                // 数值转换：支持 string、double、decimal 类型
                decimal input;
                // decimal keeps the digits after the point in base ten, which the digit inspection
                // below relies on.
                if (!decimal.TryParse(orgValue.ToString(), out input))
                    return ExcelError.ExcelErrorNA;

                int decimals;
                if (!int.TryParse(n.ToString(), out decimals))
                    return ExcelError.ExcelErrorNA;

                // 边界检查：保留小数位数范围
                if (decimals < -15 || decimals > 15)
                    return ExcelError.ExcelErrorNA;

                // Rounding works on the magnitude and the sign is reapplied at the end, so -2.5
                // behaves like 2.5 and gives -2.
                decimal orgValueSign = input < 0 ? -1 : 1;
                // Negative counts round to tens, hundreds and so on: -1 makes factor 0.1, so 125
                // is scaled to 12.5.
                decimal factor = (decimal)Math.Pow(10, decimals);
                decimal value = Math.Abs(input);
                decimal tempValue = value * factor;
                decimal tempValueInteger = Math.Floor(tempValue);
                decimal tempValueDecimal = tempValue - tempValueInteger;

                // 取小数部分的数字
                string tempValueDecString = tempValueDecimal.ToString().TrimStart('0').TrimStart('.');
                // The fraction's text without its leading '0.' holds the digits after the rounding
                // position, for example 0.25 becomes '25'. Empty text means the scaled value is
                // whole, and the input is returned rounded to at least zero places.
                if (tempValueDecString.Length == 0)
                {
                    // 小数部分为零，直接四舍五入
                    return Math.Round(input, Math.Max(decimals, 0), MidpointRounding.ToEven);
                }
                
                // The first digit after the rounding position decides: below 5 drops the fraction,
                // above 5 rounds up.
                if (tempValueDecString[0] < '5')
                {
                    tempValue = Math.Floor(tempValue);
                }
                else if (tempValueDecString[0] > '5')
                {
                    tempValue = Math.Ceiling(tempValue);
                }
                else
                {  // 恰好为5时
                    // With a leading 5, any later non-zero digit means the value is past the
                    // midpoint, so 2.51 at zero places gives 3.
                    bool isOther5 = false;
                    // 5以后有其他非零数字，向上取整
                    for (int i = 1; i < tempValueDecString.Length; i++)
                    {
                        if (tempValueDecString[i] != '0')
                        {
                            isOther5 = true;
                            break;
                        }
                    }
                    if (isOther5)
                    {
                        tempValue = Math.Ceiling(tempValue); // 非整5
                    }
                    else
                    {
                        // 恰好为5时，前一位为偶数向下取整，奇数向上取整
                        long parity = (long)tempValueInteger % 10;
                        // Exactly half: the parity of the last kept digit decides, so 2.5 gives 2
                        // and 3.5 gives 4.
                        if (parity % 2 == 0) tempValue = Math.Floor(tempValue);
                        else tempValue = Math.Ceiling(tempValue);
                    }
                }

                // Dividing by factor undoes the scaling; the result is returned as a decimal.
                return ((tempValue / factor) * orgValueSign);
            }
            catch
            {
                return ExcelError.ExcelErrorNA;
            }
        }

        /// <summary>
        /// 求平均值，去掉一个最大值、一个最小值后求平均。参考函数AVERAGEOFINTERIORVALUE；有的比赛需要去掉最高分，最低分后用平均分作为打分结果
        /// </summary>
        /// <param name="range">数值区域</param>
        [ExcelFunction(Name = "FF.Average", Description = "求平均值（去掉一个最大、最小值）", Category = "示例工具-扩展函数",IsVolatile = true)]
        public static object Average(
            [ExcelArgument(Name = "数值区域", Description = "选定一组数值区域", AllowReference = true)] object range)
        {
            try
            {
                // 解析 ExcelReference 为实际值
                if (range is ExcelReference)
                {
                    // Coercing turns a multi-cell reference into a two-dimensional array and a
                    // single cell into its value.
                    range = XlCall.Excel(XlCall.xlCoerce, range);
                }
                
                // 检查是否为 object[,] 数组
                object[,] rangeArr = range as object[,];
                List<double> values = new List<double>();

                if (rangeArr != null)
                {
                    // 处理二维数组
                    int rows = rangeArr.GetLength(0);
                    int cols = rangeArr.GetLength(1);

                    for (int r = 0; r < rows; r++)
                    {
                        for (int c = 0; c < cols; c++)
                        {
                            double parsedValue;
                            // Cells whose text does not parse as a double are skipped, while
                            // numeric text counts as a value.
                            if (rangeArr[r, c] != null && double.TryParse(rangeArr[r, c].ToString(), out parsedValue))
                            {
                                values.Add(parsedValue);
                            }
                        }
                    }
                }
                else
                {
                    // 处理单个值
                    double parsedValue;
                    if (range != null && double.TryParse(range.ToString(), out parsedValue))
                    {
                        values.Add(parsedValue);
                    }
                }

                // 检查是否有足够的数据（至少3个数字）
                if (values.Count > 2)
                {
                    // Exactly one highest and one lowest value are removed even if they repeat:
                    // {1,5,7,9} gives (22-9-1)/2 = 6, and {5,5,5} gives 5. Fewer than three values
                    // give #N/A.
                    double sum = values.Sum() - values.Max() - values.Min();
                    int count = values.Count - 2; // 替代 COUNT 函数减 2

                    return sum / count;
                }
                else
                {
                    return ExcelError.ExcelErrorNA;
                }
            }
            catch
            {
                return ExcelError.ExcelErrorNA;
            }
        }
    }
}
