/*
 * Turns a Chinese numeral written with the simple digits 零 to 九 and the units 十百千万亿 into its
 * decimal value as text. A leading 负 gives a minus sign and 点 starts a fractional part. ChnToNum
 * reads the integer part right to left, scaling each digit by the unit on its right and by the
 * largest 万 or 亿 seen so far. A 万亿 in the text splits the integer part into a piece counted in
 * units of 10^12 and a piece below it.
 */
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.Linq;

namespace VelnoMex.Utils.ChineseNumber
{
    /// <summary>
    /// 将中文数字转换为数字
    /// </summary>
    public class ChineseToNumber
    {
        /// <summary>
        /// Maps each simple digit to its value; formal digits such as 壹 are not keys, so they count
        /// as unknown characters.
        /// </summary>
        readonly Dictionary<char, int> numberDic = new Dictionary<char, int>() {
            { '零', 0 },
            { '一', 1 },
            { '二', 2 },
            { '三', 3 },
            { '四', 4 },
            { '五', 5 },
            { '六', 6 },
            { '七', 7 },
            { '八', 8 },
            { '九', 9 }
        };


        /// <summary>
        /// Unit multipliers; 万 and 亿 also become the running section multiplier in the loops below.
        /// </summary>
        readonly Dictionary<string, int> bitDic = new Dictionary<string, int>() {
            { "十", 10 },
            { "百", 100 },
            { "千", 1000 },
            { "万", 10000 },
            { "亿", 100000000 }
        };
        /// <summary>
        /// 转换中文数字为数值
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public string ChnToNum(string str)
        {

            // Empty text, blank text and a lone 零 all give "0".
            if (str == "零" || str == "" || str.Trim().Length <= 0)
                return "0";

            decimal decimalResult = 0;
            string ret = "";
            // Split again once the separators are stripped below, so the digit loops see no commas
            // or spaces.
            string[] tmpStrs = str.Split('点');
            int multipl = 1;
            int numb = 0;
            decimal d = 1;
            for (int i = str.Length - 1; i >= 0; i--)
            {
                str = str.Replace(",", "");  //替换千位分隔符 
                str = str.Replace(" ", "");
            }
            tmpStrs = str.Split('点');
            if (str.StartsWith("负"))
            {
                // 负十二 returns "-12", with the rest of the string parsed by a recursive call.
                ret = "-" + ChnToNum(Strings.Right(str, str.Length - 1));

                return ret;
            }


           

            // A leading 十 means one ten: with 一 added, 十五 reads 5 + 1 × 10 = 15 instead of 5.
            if (str.StartsWith("十"))
                tmpStrs[0] = "一" + tmpStrs[0];
            if (tmpStrs[0].Contains("万亿"))
            {
                // ss1 is the text before the first 万亿 (InStr is 1-based) and ss2 the text after
                // the last one.
                string ss1 = Strings.Left(tmpStrs[0], Strings.InStr(tmpStrs[0], "万亿") - 1);
                string ss2 = Strings.Right(tmpStrs[0], tmpStrs[0].Length - Strings.InStrRev(tmpStrs[0], "万亿") - 1);

                decimal decSet1 = 0;
                decimal decSet2 = 0;
                //单位----万亿
                for (int i = ss1.Length - 1; i >= 0; i--)
                {

                    // ss1 is a prefix of tmpStrs[0], so the same index reads the same character;
                    // each digit is worth digit × d × 10^12, so 三千万亿 gives 3 × 1000 × 10^12.
                    var TmpS = tmpStrs[0][i];
                    if (numberDic.ContainsKey(TmpS))
                    {
                        numb = numberDic[TmpS];
                        decSet1 = new decimal(Convert.ToDouble(numb * d) * 10000 * 100000000 + Convert.ToDouble(decSet1));
                    }
                    else if (bitDic.ContainsKey(TmpS.ToString()))
                        d = bitDic[TmpS.ToString()];
                    else
                    {
                        // An unknown character before 万亿 returns the input text, minus its commas
                        // and spaces, instead of a number.
                        return str;
                    }
                }

                d = 1;
                //单位----亿
                for (int i = ss2.Length - 1; i >= 0; i--)
                {

                    var TmpS = ss2[i];
                    if (numberDic.ContainsKey(TmpS))
                    {
                        numb = numberDic[TmpS];
                        decSet2 = numb * d + decSet2;
                    }
                    else if (bitDic.ContainsKey(TmpS.ToString()))
                    {
                        // 万 or 亿 raises multipl to the largest such unit seen so far, and 十/百/千
                        // are scaled by it, so 二千万 gives d = 1000 × 10000 for the 二.
                        d = (bitDic[TmpS.ToString()]);

                        if (d % 10000 == 0)
                        {
                            if (d > multipl)
                                multipl = Convert.ToInt32(d);
                        }
                        else
                            d = d * multipl;
                    }
                    else
                    {
                        return str;
                    }
                }
                decimalResult = decSet1 + decSet2;
            }
            else
            {
                //单位----个
                for (int i = tmpStrs[0].Length - 1; i >= 0; i--)
                {

                    var TmpS = tmpStrs[0][i];
                    if (numberDic.ContainsKey(TmpS))
                    {
                        numb = numberDic[TmpS];
                        decimalResult = numb * d + decimalResult;
                    }
                    else if (bitDic.ContainsKey(TmpS.ToString()))
                    {
                        // Same scaling as above: reading 一万二千三百 from the right adds 300, 2000 and
                        // then 10000, for 12300.
                        d = (bitDic[TmpS.ToString()]);

                        if (d % 10000 == 0)
                        {
                            if (d > multipl)
                                multipl = Convert.ToInt32(d);
                        }
                        else
                            d = d * multipl;
                    }
                    else
                    {
                        // An unknown character stops the loop and stores the input text in ret for
                        // the final check.
                        decimalResult = 0;
                        ret = str;
                        break;
                    }
                }
            }

            // Fraction digits are weighted by position: 三点一四 adds 0.1 and then 0.04 to 3.
            if (str.Contains("点") && tmpStrs[1] != "")//处理小数
            {
                for (int i = 0; i <= tmpStrs[1].Length - 1; i++)
                {

                    var TmpS = tmpStrs[1][i];
                    if (numberDic.ContainsKey(TmpS))
                        decimalResult = new decimal(Convert.ToDouble(decimalResult)
                            + numberDic[TmpS] * Math.Pow(10, 0 - i - 1));
                    else
                    {
                        ret = str;
                    }
                }

            }

            // A zero result returns ret when it holds the input text after a parse failure, and
            // "0" otherwise.
            ret = decimalResult == 0 && ret != "" ? ret : decimalResult.ToString();
            return ret;
        }
    }
}
