/*
 * Spells a decimal out in Chinese numerals, using digit characters plus place units, for values
 * whose integer part has at most 15 digits. The integer part is built right to left, with each
 * digit followed by its unit. A cleanup loop then collapses repeated and misplaced zero
 * characters. The fractional part is read digit by digit after the point character, with no units.
 * Negative values recurse on the absolute value and get a minus prefix.
 */
using System;
using System.Globalization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace VelnoMex.Utils.ChineseNumber
{
    public class NumberToChinese
    {
        public NumberToChinese()
        {
        }

        /// <summary>
        /// Returns "" if the integer part has more than 15 digits. For example, 10500 gives 一万零五百
        /// and 0 gives 零.
        /// </summary>
        public string NumToChn(decimal num)
        {
            string[] num_arr;
            string str;
            int i;

            // del comma in number
            i = Strings.Len(num) - 1;

            while (i >= 0)
            {
                num = decimal.Parse(num.ToString(CultureInfo.InvariantCulture).Replace(",", ""), CultureInfo.InvariantCulture);
                num = decimal.Parse(num.ToString(CultureInfo.InvariantCulture).Replace(" ", ""), CultureInfo.InvariantCulture);
                i = i - 1;
            }

            // Invariant formatting keeps the decimal's scale, so 1.50m splits into "1" and "50"
            // and reads 一点五零.
            num_arr = num.ToString(CultureInfo.InvariantCulture).Split('.');
            str = "";
            // Negative values recurse with Math.Abs and are prefixed with 负, so -3 becomes 负三.
            if (decimal.Compare(num, 0) < 0)
                return "负" + NumToChn(Math.Abs(num));

            // j walks leftwards from the units digit. The position p = Length - j - 1 counts from
            // 0 at the units digit.
            int j = num_arr[0].Length - 1; // start of first number(跟小数点同）
            string num_chn;
            for (j = j; j >= 0; j += -1)
            {
                // too large number
                // no need in this application
                if (num_arr[0].Length > 15)
                    return "";

                num_chn = "";
                string digit = Conversions.ToString(num_arr[0][j]);
                // 把当前字符换成文字
                switch (digit)
                {
                    case "0":
                        {
                            num_chn = "零" + num_chn;
                            break;
                        }

                    case "1":
                        {
                            num_chn = "一" + num_chn;
                            break;
                        }

                    case "2":
                        {
                            num_chn = "二" + num_chn;
                            break;
                        }

                    case "3":
                        {
                            num_chn = "三" + num_chn;
                            break;
                        }

                    case "4":
                        {
                            num_chn = "四" + num_chn;
                            break;
                        }

                    case "5":
                        {
                            num_chn = "五" + num_chn;
                            break;
                        }

                    case "6":
                        {
                            num_chn = "六" + num_chn;
                            break;
                        }

                    case "7":
                        {
                            num_chn = "七" + num_chn;
                            break;
                        }

                    case "8":
                        {
                            num_chn = "八" + num_chn;
                            break;
                        }

                    case "9":
                        {
                            num_chn = "九" + num_chn;
                            break;
                        }
                }
                // The units 十, 百 and 千 follow only a non-zero digit. 万 (p 4), 亿 (p 8) and 万亿 (p
                // 12) are appended even after a zero, so the group marker survives. For 10500,
                // positions p 0 to 4 give 零, 零, 五百, 零 and 一万, which join as 一万零五百零零.
                switch (num_arr[0].Length - j - 1)
                {
                    // 判断当前字符所在位置
                    case 0:
                        {
                            break;
                        }

                    case 1:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "十";
                            break;
                        }

                    case 2:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "百";
                            break;
                        }

                    case 3:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "千";
                            break;
                        }

                    case 4:
                        {
                            num_chn = num_chn + "万";
                            break;
                        }

                    case 5:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "十";
                            break;
                        }

                    case 6:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "百";
                            break;
                        }

                    case 7:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "千";
                            break;
                        }

                    case 8:
                        {
                            num_chn = num_chn + "亿";
                            break;
                        }

                    case 9:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "十";
                            break;
                        }

                    case 10:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "百";
                            break;
                        }

                    case 11:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "千";
                            break;
                        }

                    case 12:
                        {
                            num_chn = num_chn + "万亿";
                            break;
                        }

                    case 13:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "十";
                            break;
                        }

                    case 14:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "百";
                            break;
                        }

                    case 15:
                        {
                            if (Conversions.ToDouble(digit) != 0)
                                num_chn = num_chn + "千";
                            break;
                        }
                }
                // Prepending keeps the most significant digit first, because the loop runs right
                // to left.
                str = num_chn + str;
            }

            // Repeats until none of the five patterns remain, because one pass can create a new
            // match. Example 100000: 一十零万零零零零 becomes 一十万零零 after the first pass and 一十万零 after
            // the second.
            while (Strings.InStr(str, "零零", Microsoft.VisualBasic.CompareMethod.Binary) > 0 | Strings.InStr(str, "零亿", Microsoft.VisualBasic.CompareMethod.Binary) > 0 | Strings.InStr(str, "亿万", Microsoft.VisualBasic.CompareMethod.Binary) > 0 | Strings.InStr(str, "零万", Microsoft.VisualBasic.CompareMethod.Binary) > 0 | Strings.InStr(str, "亿亿", Microsoft.VisualBasic.CompareMethod.Binary) > 0)
            {
                str = str.Replace("零亿", "亿");
                str = str.Replace("亿万", "亿");
                str = str.Replace("零万", "万");
                str = str.Replace("零零", "零");
                str = str.Replace("亿亿", "亿");
            }

            // Drops one trailing 零, so 一十万零 becomes 一十万. The length test keeps zero itself as 零.
            if (str.Length > 1 & str.EndsWith("零") == true)
                str = Strings.Left(str, str.Length - 1);

            // A leading 一十 loses its 一, giving 十万 for 100000 and 十五 for 15. Inside a number, as in
            // 一百一十五, it stays.
            if (str.StartsWith("一十") == true)
                str = Strings.Right(str, str.Length - 1);

            // padding |chinese number with [.]
            if (num_arr.Length == 2 && Operators.CompareString(num_arr[1], "", false) != 0)
            {
                str = str + "点";
                int Loopkx = num_arr[1].Length - 1;

                // Each fractional digit maps straight to its character with no place unit, so 0.05
                // gives 零点零五.
                for (int kx = 0; kx <= Loopkx; kx += 1)
                {
                    string ix;
                    ix = "";
                    switch (Conversions.ToString(num_arr[1][kx]))
                    {
                        case "0":
                            {
                                ix = ix + "零";
                                break;
                            }

                        case "1":
                            {
                                ix = ix + "一";
                                break;
                            }

                        case "2":
                            {
                                ix = ix + "二";
                                break;
                            }

                        case "3":
                            {
                                ix = ix + "三";
                                break;
                            }

                        case "4":
                            {
                                ix = ix + "四";
                                break;
                            }

                        case "5":
                            {
                                ix = ix + "五";
                                break;
                            }

                        case "6":
                            {
                                ix = ix + "六";
                                break;
                            }

                        case "7":
                            {
                                ix = ix + "七";
                                break;
                            }

                        case "8":
                            {
                                ix = ix + "八";
                                break;
                            }

                        case "9":
                            {
                                ix = ix + "九";
                                break;
                            }
                    }
                    str = str + ix;

                }
            }
            return str;
        }
    }
}
