/*
 * Provides Excel worksheet functions for Chinese-language data: lunar dates from Gregorian dates,
 * uppercase Chinese money wording in both directions, per-character area codes, pinyin and stroke
 * counts. Each public function first rejects a missing or empty argument. It then either maps a
 * two-dimensional cell range element by element into a result array of the same shape, so the
 * answer spills back as a range, or converts a single value. The date and money helpers turn parse
 * failures and exceptions into #N/A instead of throwing. The functions share no state: ZhCalendar,
 * PinyinHelper and ChineseStroke do the date, pinyin and stroke work, and the money conversions
 * are done in this class.
 */
using ExcelDna.Integration;
using VelnoMex.UDF.Comm;
using jpinyin.net;
using System;
using System.Collections.Generic;

namespace VelnoMex.UDF.UDF
{
    public class UDF_Chinese
    {
        /// <summary>
        /// Returns one lunar date string for a single value, or an array with one per cell of a
        /// referenced range. With no argument it uses the current date and time, so an empty call
        /// is the only input that does not depend on the cell contents.
        /// </summary>
        [ExcelFunction(Name = "FF.ZhLunarDate", IsVolatile = false, Description = "将新历转为农历（中国日期）", IsMacroType = true, Category = "数据助手-扩展函数")]
        public static object ZhLunarDate([ExcelArgument(Name = "日期", Description = "要转换的新历日期，放空则表示当前日期", AllowReference = true)] object inDate = null)
        {
            // The null test is needed because the parameter defaults to null when the argument is
            // omitted, in addition to Excel's missing or empty markers.
            if (inDate == null || DnaHelper.IsMissOrEmpty(inDate))
            {
                return ZhCalendar.GetChineseDateTime(DateTime.Now);
            }

            if (inDate is ExcelReference excelRef)
            {
                // GetValue yields an object[,] for a multi-cell range and a plain scalar for a
                // single cell, which is why both shapes are handled below.
                object cellValue = excelRef.GetValue();
                if (cellValue is object[,] dateArr)
                {
                    // 处理日期区域
                    int rowFirst = dateArr.GetLowerBound(0);
                    int rowLast = dateArr.GetUpperBound(0);
                    int colFirst = dateArr.GetLowerBound(1);
                    int colLast = dateArr.GetUpperBound(1);

                    // The result is sized from the bounds and indexed from zero, so the output
                    // always starts at [0,0] whatever the source's lower bounds are; bounds 1..3
                    // by 1..2 give a 3-by-2 result.
                    object[,] chineseDateArr = new object[rowLast - rowFirst + 1, colLast - colFirst + 1];
                    for (int i = rowFirst; i <= rowLast; i++)
                    {
                        for (int j = colFirst; j <= colLast; j++)
                        {
                            chineseDateArr[i - rowFirst, j - colFirst] = HandleDateCellValue(dateArr[i, j]);
                        }
                    }
                    return chineseDateArr;
                }
                else
                {
                    return HandleDateCellValue(cellValue);
                }
            }
            else
            {
                return HandleDateCellValue(inDate);
            }
        }

        /// <summary>
        /// Tries the value as an OLE Automation date serial first, which is how Excel stores dates,
        /// so a cell holding 45000 goes through FromOADate. Only non-numeric text falls through to
        /// date-string parsing.
        /// </summary>
        private static object HandleDateCellValue(object cellValue)
        {
            try
            {
                if (cellValue == null) return ExcelError.ExcelErrorNA;
                // 尝试将单元格值转换为DateTime类型
                if (double.TryParse(cellValue.ToString(), out double number))
                    return ZhCalendar.GetChineseDateTime(DateTime.FromOADate(number));
                // DateTime.TryParse uses the current culture, so which date texts are accepted
                // depends on the machine's regional settings.
                if (DateTime.TryParse(cellValue.ToString(), out DateTime date))
                {
                    return ZhCalendar.GetChineseDateTime(date);
                }
                return ExcelError.ExcelErrorNA;
            }
            catch
            {
                // FromOADate throws for serials outside its supported range; this catch turns that
                // and any conversion error into #N/A for just this cell.
                return ExcelError.ExcelErrorNA;
            }
        }

        /// <summary>
        /// Same range-or-single routing as ZhLunarDate, except that a missing argument gives #N/A
        /// instead of a default value.
        /// </summary>
        [ExcelFunction(Name = "FF.ZhMoney", IsVolatile = false, Description = "将金额数字转成中文大写金额", IsMacroType = true, Category = "数据助手-扩展函数")]
        public static object ZhMoney([ExcelArgument(Name = "数字金额", Description = "输入数值或选一个单元格，如98。但不能超过一亿", AllowReference = true)] object orgValue)
        {
            if (DnaHelper.IsMissOrEmpty(orgValue))
            {
                return ExcelError.ExcelErrorNA;
            }

            if (orgValue is ExcelReference excelRef)
            {
                object cellValue = excelRef.GetValue();
                if (cellValue is object[,] moneyArr)
                {
                    // 处理金额区域
                    int rowFirst = moneyArr.GetLowerBound(0);
                    int rowLast = moneyArr.GetUpperBound(0);
                    int colFirst = moneyArr.GetLowerBound(1);
                    int colLast = moneyArr.GetUpperBound(1);

                    object[,] chineseMoneyArr = new object[rowLast - rowFirst + 1, colLast - colFirst + 1];
                    for (int i = rowFirst; i <= rowLast; i++)
                    {
                        for (int j = colFirst; j <= colLast; j++)
                        {
                            chineseMoneyArr[i - rowFirst, j - colFirst] = HandleMoneyCellValue(moneyArr[i, j]);
                        }
                    }
                    return chineseMoneyArr;
                }
                else
                {
                    return HandleMoneyCellValue(cellValue);
                }
            }
            else
            {
                return HandleMoneyCellValue(orgValue);
            }
        }

        /// <summary>
        /// Converts through text to double and then to decimal, so numeric text is accepted as well
        /// as numbers. Convert.ToDecimal throws for doubles beyond decimal's range, and the catch
        /// maps that to #N/A.
        /// </summary>
        private static object HandleMoneyCellValue(object cellValue)
        {
            try
            {
                if (cellValue == null) return ExcelError.ExcelErrorNA;
                // 尝试将单元格值转换为double类型
                if (!double.TryParse(cellValue.ToString(), out double number))
                    return ExcelError.ExcelErrorNA;
                return DecToZhMoney(Convert.ToDecimal(number));
            }
            catch
            {
                return ExcelError.ExcelErrorNA;
            }
        }

        //转大写金额主体
        private static string DecToZhMoney(decimal number)
        {
            // Rejects magnitudes above 99999999 in either sign with an error string rather than an
            // Excel error, and returns the fixed zero wording before any digit work.
            if (number > 99999999 || number < -99999999)
                return "出错了!不能超过一亿";
            else if (number == 0)
                return "零元整";
            string[] cnNums = new string[] { "零", "壹", "贰", "叁", "肆", "伍", "陆", "柒", "捌", "玖" };
            // cnIntRadice is the place name inside a four-digit group (ones, tens, hundreds,
            // thousands); cnIntUnits is the name attached at the end of each group of four.
            string[] cnIntRadice = new string[] { "", "拾", "佰", "仟" };
            string[] cnIntUnits = new string[] { "", "万", "亿" };
            string[] cnDecUnits = new string[] { "角", "分" };
            string cnInteger = "整";
            string cnIntLast = "元";
            string cnMon = number < 0 ? "负" : "";
            // Keeps two decimals by flooring number*100 before taking the absolute value. For
            // 12.345 this gives 12.34; for -1.234 the floor moves to -1.24 before Abs, giving
            // 1.24.
            number = Math.Abs(Math.Floor(number * 100) / 100);
            long integerNum = (long)Math.Floor(number);
            // Extracts the jiao and fen digits: for 1005.6, 10056 % 10 gives decOne = 6 and 100560
            // % 10 gives decTwo = 0.
            int decOne = (int)((number * 10) % 10);
            int decTwo = (int)((number * 100) % 10);
            string chineseStr = "";
            if (integerNum > 0)
            {
                string integerStr = integerNum.ToString();
                int strLen = integerStr.Length;
                bool needZero = false;
                // Walks the digits from the left, where pos is the power of ten, quot the group
                // index and mod the place inside the group. A run of zeros only sets needZero, and
                // a single 零 is written just before the next nonzero digit. For 1005, 壹仟 is
                // followed by 零伍, then 元.
                for (int i = 0; i < strLen; i++)
                {
                    int num = integerStr[i] - '0';
                    int pos = strLen - i - 1;
                    int quot = pos / 4;
                    int mod = pos % 4;
                    if (num == 0)
                    {
                        //数字为0
                        needZero = true;
                    }
                    else
                    {
                        //数字不为0
                        if (needZero)
                        {
                            //需要补0
                            chineseStr += cnNums[0];
                            needZero = false; //0已处理
                        }
                        chineseStr += cnNums[num] + cnIntRadice[mod];
                    }
                    // At each group boundary except the last, the group unit is appended; if the
                    // text so far ends in 零, that character is replaced by the unit. For 100000,
                    // the boundary at pos 4 turns 壹拾 into 壹拾万, and the trailing zeros never emit
                    // anything, giving 壹拾万元整.
                    if (mod == 0 && pos != 0)
                    {
                        //本节以4个数字为一组，0000不添加单位("万"/"亿")
                        if (chineseStr.Length > 0 && chineseStr[chineseStr.Length - 1] != cnNums[0][0])
                            chineseStr += cnIntUnits[quot];
                        else if (chineseStr.Length > 0 && chineseStr[chineseStr.Length - 1] == cnNums[0][0])
                            chineseStr = chineseStr.Substring(0, chineseStr.Length - 1) + cnIntUnits[quot];
                    }
                }
                chineseStr += cnIntLast;
            }
            else
            {
                // Amounts below one yuan still get an explicit zero yuan prefix, so 0.5 becomes
                // 零元伍角.
                chineseStr = "零" + cnIntLast;
            }
            if (decOne == 0 && decTwo == 0)
            {
                chineseStr += cnInteger;
            }
            else
            {
                // A zero jiao next to nonzero fen writes no zero marker: 1.05 becomes 壹元伍分.
                if (decOne > 0)
                    chineseStr += cnNums[decOne] + cnDecUnits[0];
                if (decTwo > 0)
                    chineseStr += cnNums[decTwo] + cnDecUnits[1];
            }
            return cnMon + chineseStr;
        }

        /// <summary>
        /// Without AllowReference, a selected range arrives as an object[,] of values, walked here
        /// with GetLength from zero.
        /// </summary>
        [ExcelFunction(Name = "FF.ZhMoneyToNum", IsVolatile = false, Description = "将中文大写金额转为数字金额", Category = "数据助手-扩展函数")]
        public static object ZhMoneyToNum([ExcelArgument(Name = "中文大写金额", Description = "输入文本或选一个单元格")] object orgValue)
        {
            if (DnaHelper.IsMissOrEmpty(orgValue))
            {
                return ExcelError.ExcelErrorNA;
            }

            if (orgValue is object[,] moneyArr)
            {
                // 处理中文大写金额区域
                int rowCount = moneyArr.GetLength(0);
                int colCount = moneyArr.GetLength(1);
                object[,] numArr = new object[rowCount, colCount];

                for (int i = 0; i < rowCount; i++)
                {
                    for (int j = 0; j < colCount; j++)
                    {
                        numArr[i, j] = ZhMoneyToDec(Convert.ToString(moneyArr[i, j]));
                    }
                }
                return numArr;
            }
            else
            {
                return ZhMoneyToDec(Convert.ToString(orgValue));
            }
        }

        //中文大写金额转小写金额主体
        private static object ZhMoneyToDec(string cnMoney)
        {
            // Blank text converts to 0 rather than an error.
            if (string.IsNullOrWhiteSpace(cnMoney))
                return 0m;

            // Strips the currency, yuan and whole markers, turns the negative marker into a
            // leading minus, and drops every 零, because the place units alone determine each
            // digit's position during parsing.
            cnMoney = cnMoney.Replace("人民币", "").Replace("元", "").Replace("圆", "")
                            .Replace("整", "").Replace("负", "-").Replace("零", "");

            Dictionary<char, int> numbers = new Dictionary<char, int>
            {
                {'零', 0}, {'壹', 1}, {'贰', 2}, {'叁', 3}, {'肆', 4},
                {'伍', 5}, {'陆', 6}, {'柒', 7}, {'捌', 8}, {'玖', 9}
            };

            Dictionary<char, long> units = new Dictionary<char, long>
            {
                {'拾', 10}, {'佰', 100}, {'仟', 1000}
            };

            bool isNegative = cnMoney.StartsWith("-");
            if (isNegative) cnMoney = cnMoney.Substring(1);

            decimal decimalPart = 0;

            int idx = cnMoney.IndexOf("角");
            int idxFen = cnMoney.IndexOf("分");

            // Each decimal digit is the character just before its 角 or 分 marker; the idx > 0 test
            // skips a marker at position 0, which has no preceding digit.
            if (idx > 0)
            {
                char decChar = cnMoney[idx - 1];
                if (numbers.ContainsKey(decChar))
                    decimalPart += numbers[decChar] * 0.1m;
            }

            if (idxFen > 0)
            {
                char fenChar = cnMoney[idxFen - 1];
                if (numbers.ContainsKey(fenChar))
                    decimalPart += numbers[fenChar] * 0.01m;
            }

            // Cuts the string before the digit that precedes the decimal marker, so decimal digits
            // never reach the integer parse. 壹佰贰拾叁元肆角伍分 becomes 壹佰贰拾叁肆角伍分 after stripping, yields
            // 0.45, and is cut to 壹佰贰拾叁.
            idx = cnMoney.IndexOf("角");
            if (idx > 0)
                cnMoney = cnMoney.Substring(0, idx - 1);
            idx = cnMoney.IndexOf("分");
            if (idx > 0)
                cnMoney = cnMoney.Substring(0, idx - 1);

            long integerPart = 0;

            string[] parts = new string[3];
            // Splits the integer text into the part before 亿, the part between 亿 and 万, and the
            // ones part; parts[i] is later scaled by multipliers[i].
            int yiIndex = cnMoney.IndexOf("亿");
            int wanIndex = cnMoney.IndexOf("万");

            if (yiIndex >= 0)
            {
                parts[2] = cnMoney.Substring(0, yiIndex);
                if (wanIndex > yiIndex)
                {
                    parts[1] = cnMoney.Substring(yiIndex + 1, wanIndex - yiIndex - 1);
                    parts[0] = cnMoney.Substring(wanIndex + 1);
                }
                else
                {
                    parts[1] = null;
                    parts[0] = cnMoney.Substring(yiIndex + 1);
                }
            }
            else if (wanIndex >= 0)
            {
                parts[2] = null;
                parts[1] = cnMoney.Substring(0, wanIndex);
                parts[0] = cnMoney.Substring(wanIndex + 1);
            }
            else
            {
                parts[2] = null;
                parts[1] = null;
                parts[0] = cnMoney;
            }

            long[] multipliers = { 1, 10000, 100000000 };

            for (int i = 0; i < 3; i++)
            {
                if (string.IsNullOrEmpty(parts[i]))
                    continue;

                long segmentValue = 0;
                long currentNum = 0;
                long unitMultiplier = 1;

                // Reads each group from right to left: a unit sets the multiplier for the next
                // digit, and a digit adds digit × multiplier and resets it. For 壹佰贰拾叁 this adds 3,
                // 20 and 100, giving 123.
                for (int j = parts[i].Length - 1; j >= 0; j--)
                {
                    char c = parts[i][j];
                    if (units.ContainsKey(c))
                    {
                        unitMultiplier = units[c];
                        // A unit with no digit in front counts as one of that unit, so a leading 拾
                        // still adds 10 through the check after the loop.
                        if (currentNum == 0)
                            currentNum = 1;
                    }
                    else if (numbers.ContainsKey(c))
                    {
                        currentNum = numbers[c];
                        segmentValue += currentNum * unitMultiplier;
                        currentNum = 0;
                        unitMultiplier = 1;
                    }
                }

                if (currentNum != 0)
                    segmentValue += currentNum * unitMultiplier;

                integerPart += segmentValue * multipliers[i];
            }

            decimal result = integerPart + decimalPart;
            if (isNegative) result = -result;

            return result;

        }

        /// <summary>
        /// Returns a string listing each double-byte character with its area code, for one value or
        /// for every element of a range.
        /// </summary>
        [ExcelFunction(Name = "FF.ZhCode", IsVolatile = false, Description = "查汉字区位码", Category = "数据助手-扩展函数")]
        public static object ZhCode([ExcelArgument(Name = "汉字", Description = "输入汉字文本或选一个单元格")] object orgValue)
        {
            if (DnaHelper.IsMissOrEmpty(orgValue))
            {
                return ExcelError.ExcelErrorNA;
            }

            if (orgValue is object[,] zhArr)
            {
                // 处理汉字区域
                int rowCount = zhArr.GetLength(0);
                int colCount = zhArr.GetLength(1);
                object[,] codeArr = new object[rowCount, colCount];

                for (int i = 0; i < rowCount; i++)
                {
                    for (int j = 0; j < colCount; j++)
                    {
                        string chinese = Convert.ToString(zhArr[i, j]);
                        codeArr[i, j] = ChineseToCoding(chinese);
                    }
                }
                return codeArr;
            }
            else
            {
                // 处理单个汉字
                string chinese = Convert.ToString(orgValue);
                return ChineseToCoding(chinese);
            }
        }

        /// <summary>
        /// 把汉字转换为区位码 ，转统计字符串
        /// </summary>
        /// <param name="chinese"></param>
        /// <returns></returns>
        private static string ChineseToCoding(string chinese)
        {
            // Encodes each character separately with code page 936 and subtracts 160 from both
            // bytes, padding each result to two digits. Bytes 0xB0 and 0xA1 give 16 and 1, so the
            // code is 1601. Characters that do not encode to exactly two bytes are left out, and
            // each entry is followed by a space, including the last one.
            string strRet = string.Empty;
            for (int i = 0; i < chinese.Length; i++)//循环统计字符  
            {
                string tempStr = chinese.Substring(i, 1);
                byte[] bytes = System.Text.Encoding.GetEncoding(936).GetBytes(tempStr);
                if (bytes.Length == 2)//双字节，即汉字  
                {
                    int i1 = (short)(bytes[0] - 160);
                    int i2 = (short)(bytes[1] - 160);
                    string num = (i1.ToString().Length == 1 ? "0" + i1.ToString() : i1.ToString()) +
                                 (i2.ToString().Length == 1 ? "0" + i2.ToString() : i2.ToString());
                    strRet = strRet + tempStr + " " + num + " ";

                }
            }
            return strRet;
        }

        /// <summary>
        /// Returns full pinyin or initials only, for one value or each element of a range. The
        /// pinyin resource is initialised on every call before any conversion.
        /// </summary>
        [ExcelFunction(Name = "FF.ZhPinYin", IsVolatile = false, Description = "获取汉字的拼音", Category = "数据助手-扩展函数")]
        public static object ZhPinYin([ExcelArgument(Name = "中文文本", Description = "输入文本或选一个单元格")] object orgValue,
            [ExcelArgument(Name = "是否只提取首字母", Description = "输入true，则只提取首字母。默认为false")] bool bFirst = false,
            [ExcelArgument(Name = "汉字分隔符号", Description = "默认为空，即不分隔开每个汉字（当提取全部字母时才有效）")] string sepor = "", int format = 1)
        {
            Common.PR("UDF: PinYin");
            if (DnaHelper.IsMissOrEmpty(orgValue)) { return ExcelError.ExcelErrorNA; }
            PinyinHelper.InitPinyinResource();


            if (orgValue is object[,])
            {
                //如果是选区域拼音格式为：文本 pin yin
                //对拼音进行转换
                var zhArr=orgValue as object[,];
                int rowCount=zhArr.GetLength(0);
                int colCount=zhArr.GetLength(1);
                object[,] pyArr=new object [rowCount,colCount];
                for (var i = 0; i < rowCount; i++)
                {
                    for (int j = 0; j < colCount; j++)
                    {
                        string hz = Convert.ToString(zhArr[i, j]);
                        // sepor and format only take effect for full pinyin. The format integer,
                        // which defaults to 1, is cast directly to PinyinFormat.
                        if (bFirst)
                        {
                            pyArr[i,j]= PinyinHelper.getShortPinyin(hz);
                        }
                        else
                        {
                            pyArr[i,j]=PinyinHelper.convertToPinyinString(hz, sepor, (PinyinFormat)format);
                        }
                    }
                }
                return pyArr;
            }
            else
            {
                string hz=Convert.ToString(orgValue);
                string py = "";
                if (bFirst)
                {
                    py= PinyinHelper.getShortPinyin(hz);
                }
                else
                {
                    py=PinyinHelper.convertToPinyinString(hz, sepor, (PinyinFormat)format);
                }
                return py;
            }
        }

        /// <summary>
        /// Returns stroke counts from ChineseStroke for a single value or for each cell of a
        /// referenced range, using the same bounds-based, zero-indexed result as ZhLunarDate.
        /// </summary>
        [ExcelFunction(Name = "FF.ZhBiHua", Category = "数据助手-扩展函数", Description = "获取汉字笔画数", IsMacroType = true)]
        public static object ZhBiHua([ExcelArgument(Name = "中文文本", Description = "输入文本或选一个单元格", AllowReference = true)] object orgValue)
        {
            if (DnaHelper.IsMissOrEmpty(orgValue)) { return ExcelError.ExcelErrorNA; }

            if (orgValue is ExcelReference excelRef)
            {
                object cellValue = excelRef.GetValue();
                if (cellValue is object[,] zhArr)
                {
                    int rowFirst = zhArr.GetLowerBound(0);
                    int rowLast = zhArr.GetUpperBound(0);
                    int colFirst = zhArr.GetLowerBound(1);
                    int colLast = zhArr.GetUpperBound(1);

                    object[,] result = new object[rowLast - rowFirst + 1, colLast - colFirst + 1];
                    for (int i = rowFirst; i <= rowLast; i++)
                    {
                        for (int j = colFirst; j <= colLast; j++)
                        {
                            // Range elements go through ToString, while the single-value branches
                            // use Convert.ToString.
                            result[i - rowFirst, j - colFirst] = ChineseStroke.GetStrokeCount(zhArr[i, j].ToString());
                        }
                    }
                    return result;
                }
                else
                {
                    return ChineseStroke.GetStrokeCount(Convert.ToString(cellValue));
                }
            }
            else
            {
                return ChineseStroke.GetStrokeCount(Convert.ToString(orgValue));
            }
        }
    }
}
