/*
 * Converts between numbers and written amounts. Str2Num and RMB2Num read Chinese numerals,
 * including 元/角/分 money units, into a double; Num2RMBNew writes a decimal as an uppercase RMB
 * amount; Num2Dollars writes it as English dollar words. The two parsers scan left to right with
 * three holders: a pending digit value, a section built from 十/百/千 multiples, and a total that
 * 万/亿/兆 and the money units flush into. The two writers start from the absolute value split into
 * whole units and two decimal places, and build text from the lowest group upward. All methods are
 * static and share no state.
 */
using Microsoft.VisualBasic;
using System;

namespace VelnoMex.Utils.ChineseNumber
{
    public class ChineseNum
    {
        public ChineseNum()
        {
        }

        /// <summary>
        /// Parses a numeral that may mix formal (壹), simple (一) and Arabic digits with units: 三百二十五
        /// gives 325, 1.5万 gives 15000, 五元三角二分 gives 5.32. A 负 or '-' anywhere makes the result
        /// negative. Characters that are neither digits nor handled units are skipped, so 1,234
        /// reads as 1234, but each one still ends a run of fraction digits.
        /// </summary>
        public static double Str2Num(string src)
        {
            // Itmp is the total of flushed groups, Itmp2 the section being built from 十/百/千
            // multiples, and Itmp1 the current run of digits.
            double Itmp = 0, Itmp2 = 0;
            // Each table lists the digits 0 to 9 in order, so IndexOf gives a character's value
            // directly in whichever table holds it.
            string s1 = "零壹贰叁肆伍陆柒捌玖", s2 = "〇一二三四五六七八九", s3 = "0123456789", strtmp = "";
            double Itmp1 = 0;
            // bt records a minus sign seen anywhere; bfloat is true while reading digits that
            // follow a '.'.
            bool bt = false, bfloat = false;
            // Ipow is the weight of the next digit: 10 (shift left) outside a fraction, 0.1, 0.01
            // and so on inside one.
            double Ipow = 10;
            foreach (var scent in src)
            {
                int digit = s1.IndexOf(scent.ToString());
                if (digit <= -1)
                    digit = s2.IndexOf(scent.ToString());
                if (digit <= -1)
                    digit = s3.IndexOf(scent.ToString());
                // Several circle and letter O shapes also count as a zero digit.
                if (digit <= -1)
                    if (scent.ToString() == "○" | scent.ToString() == "O"|
                        scent.ToString()=="o" |scent.ToString() == "ｏ"|
                        scent.ToString() == "Ｏ")
                        digit = 0;
                if (digit >= 0 | scent.ToString() == "")
                {
                    strtmp = strtmp + digit;
                    // After '.', the first digit gets weight 0.1 and each later one a tenth of the
                    // one before; 1.25 builds 0.2 and then 0.25 in Itmp1.
                    if (bfloat)
                        Ipow = Ipow == 10 ? 0.1 : Ipow * 0.1;
                    else
                    {
                        Ipow = 10;
                    }

                    // Outside a fraction, digits accumulate as a decimal integer, so '1' then '2'
                    // gives 12, and a following 万 scales the whole 12 to 120000.
                    Itmp1 = bfloat ? Itmp1 + digit * Ipow : Itmp1 * Ipow + digit;
                    
                }
                else
                {
                    // bfloat is cleared on every non-digit, so a fraction run ends here; bfrac
                    // keeps whether this unit follows one, which the 千/百/十 cases use to scale 1.5
                    // as a whole.
                    bool bfrac = bfloat;
                    bfloat = false;
                    switch (scent.ToString())
                    {
                        case "负":
                        case "-":
                            bt = true;
                            break;
                        // A large unit closes its group: section plus pending digits is multiplied
                        // and added to the total, and both holders reset. 一万二千 adds 10000 at 万 and
                        // leaves 2000 for the end; 一千万 builds 1000 at 千 and adds 10000000 at 万.
                        case "兆":
                            Itmp2 = Itmp2 + Itmp1;
                            Itmp = Itmp + Itmp2 * 1000000000000;
                            Itmp1 = 0;
                            Itmp2 = 0;
                            break;
                        case "亿":
                            Itmp2 = Itmp2 + Itmp1;
                            Itmp = Itmp + Itmp2 * 100000000;
                            Itmp1 = 0;
                            Itmp2 = 0;
                            break;
                        case "万":
                            Itmp2 = Itmp2 + Itmp1;
                            Itmp = Itmp + Itmp2 * 10000;
                            Itmp1 = 0;
                            Itmp2 = 0;
                            break;
                        case "千":
                        case "仟":
                            // bfrac keeps whether a "." came before, so a fraction such as 1.5 is
                            // scaled as a whole; a bare 千 counts as 1000.
                            if (bfrac)
                            {
                                Itmp2 = Itmp2 + Itmp1;

                                Itmp2 = Itmp2 == 0 ? 1000 : Itmp2 * 1000;
                            }
                            else
                                Itmp2 = Itmp2 + (Itmp1 == 0 ? 1000 : Itmp1 * 1000);
                            Itmp1 = 0;
                            break;
                        case "百":
                        case "佰":
                            if (bfrac)
                            {
                                Itmp2 = Itmp2 + Itmp1;
                                Itmp2 = Itmp2 == 0 ? 10 : Itmp2 * 100;
                            }
                            else
                                Itmp2 = Itmp2 + (Itmp1 == 0 ? 100 : Itmp1 * 100);
                            Itmp1 = 0;
                            break;
                        // With no digit before it, 十 counts as 10, so 十五 reads as 10 then 5,
                        // giving 15; 二十 adds 20 to the section.
                        case "十":
                        case "拾":
                            if (bfrac)
                            {
                                Itmp2 = Itmp2 + Itmp1;
                                Itmp2 = Itmp2 == 0 ? 10 : Itmp2 * 10;
                            }
                            else
                                Itmp2 = Itmp2 + (Itmp1 == 0 ? 10 : Itmp1 * 10);
                            Itmp1 = 0;
                            break;
                        // 元 closes the integer part into the total, leaving 角 and 分 to add
                        // fractions afterwards.
                        case "元":
                            Itmp2 = Itmp2 + Itmp1;
                            Itmp = Itmp + Itmp2;
                            Itmp2 = 0;
                            Itmp1 = 0;
                            break;
                        // The integer digits so far move into the section, and the digits that
                        // follow are read as a fraction.
                        case ".":
                            Itmp2 = Itmp2 + Itmp1;
                            Itmp1 = 0;
                            bfloat = true;
                            break;
                        case "角":
                            if (bfloat)
                                if (Itmp1 >= 1)
                                    Itmp2 = Itmp2 + Itmp1 * 0.1;
                                else
                                    Itmp2 = (Itmp2 + Itmp1) * 0.1;
                            else
                            {
                                // The section and digits are scaled by 0.1 into the total: 三角 adds
                                // 0.3.
                                Itmp = Itmp + (Itmp2 + Itmp1) * 0.1;
                                Itmp2 = 0;
                            }
                            Itmp1 = 0;
                            break;
                        case "分":
                            if (bfloat)
                            {
                                Itmp2 = Itmp2 + Itmp1;
                                Itmp2 = Itmp2 == 0 ? 0.01 : Itmp2 * 0.01;
                            }
                            else
                            {
                                // The section and digits are scaled by 0.01 into the total: 二分
                                // adds 0.02.
                                Itmp = Itmp + (Itmp2 + Itmp1) * 0.01;
                                Itmp2 = 0;
                            }
                            Itmp1 = 0;
                            break;
                    }
                }
            }
            // Anything not flushed by a unit, such as a trailing section or digit run, is added
            // here, so 一百零五 gives 105 without a 元.
            Itmp = Itmp + Itmp2 + Itmp1;
            if (bt)
                Itmp = -Itmp;
            return Itmp;
        }

        /// <summary>
        /// Reads an amount written only with the formal digits 零 to 玖 and the units 拾佰仟万亿兆元角分:
        /// 壹仟贰佰叁拾肆元伍角 gives 1234.5. Returns true once at least one formal digit is seen; any other
        /// character, including 整 and the simple forms 十百千, is skipped.
        /// </summary>
        public static bool RMB2Num(string src, ref double ret)
        {
            bool bRMB = false;
            double Itmp2 = 0;
            string s1 = "零壹贰叁肆伍陆柒捌玖", strtmp = "";
            // Itmp1 holds a single digit, not a run: each new digit replaces the one before, which
            // is how 零 in 壹佰零伍元 drops out and 伍 remains.
            int Itmp1 = 0;
            bool bt = false;
            foreach (var scent in src)
            {
                int digit = s1.IndexOf(scent.ToString());
                if (digit >= 0)
                {
                    strtmp = strtmp + digit;
                    Itmp1 = digit;
                    bRMB = true;
                }
                else
                {
                    switch (scent.ToString())
                    {
                        case "负":
                            bt = true;
                            break;
                        // ret changes only at 兆, 亿, 万, 元, 角 and 分, and in the final sign flip;
                        // 拾/佰/仟 only add into the section Itmp2.
                        case "兆":
                            Itmp2 = Itmp2 + Itmp1;
                            ret = ret + Itmp2 * 1000000000000;
                            Itmp1 = 0;
                            Itmp2 = 0;
                            break;
                        case "亿":
                            Itmp2 = Itmp2 + Itmp1;
                            ret = ret + Itmp2 * 100000000;
                            Itmp1 = 0;
                            Itmp2 = 0;
                            break;
                        case "万":
                            Itmp2 = Itmp2 + Itmp1;
                            ret = ret + Itmp2 * 10000;
                            Itmp1 = 0;
                            Itmp2 = 0;
                            break;
                        case "仟":
                            Itmp2 = Itmp2 + Itmp1 * 1000;
                            Itmp1 = 0;
                            break;
                        case "佰":
                            Itmp2 = Itmp2 + Itmp1 * 100;
                            Itmp1 = 0;
                            break;
                        case "拾":
                            Itmp2 = Itmp2 + Itmp1 * 10;
                            Itmp1 = 0;
                            break;
                        case "元":
                            // The section plus the last digit is added into ret, which is not
                            // cleared first: a caller's ret of 5 with 壹元 ends as 6.
                            Itmp2 = Itmp2 + Itmp1;
                            ret = ret + Itmp2;
                            Itmp1 = 0;
                            Itmp2 = 0;
                            break;
                        case "角":
                            // 伍角 adds 0.5 and 贰分 below adds 0.02 directly to ret.
                            ret = ret + Itmp1 * 0.1;
                            Itmp1 = 0;
                            break;
                        case "分":
                            ret = ret + Itmp1 * 0.01;
                            Itmp1 = 0;
                            break;
                    }
                }
            }
            // The negation covers all of ret, including any value it held on entry.
            if (bt == true)
                ret = -ret;


            return bRMB;
        }

        /// <summary>
        /// 阿拉伯数字转人民币大写金额, rounded to 分: 1234.5 gives 壹仟贰佰叁拾肆元伍角, 100 gives
        /// 壹佰元整, 1.05 gives 壹元零伍分. Runs of zeros read as one 零; a section (万/亿) of zeros is
        /// left out. RMB2Num reads the result back.
        /// </summary>
        public static string Num2RMBNew(decimal m)
        {
            const string digits = "零壹贰叁肆伍陆柒捌玖";
            string[] units = { "", "拾", "佰", "仟" };
            string[] sections = { "", "万", "亿", "万亿" };
            string sign = m < 0 ? "负" : "";
            // Rounds to whole fen, half away from zero, on the absolute value: 1.005 becomes 101
            // fen and 2.344 becomes 234.
            long fen = (long)Math.Round(Math.Abs(m) * 100, MidpointRounding.AwayFromZero);
            long yuan = fen / 100;
            // For 1234.56, fen is 123456, giving yuan 1234, jiao 5 and cent 6.
            int jiao = (int)(fen / 10 % 10), cent = (int)(fen % 10);
            string intPart = "";
            bool zero = false;
            // Takes four-digit sections from the lowest; sec picks the 万/亿/万亿 suffix, so a yuan
            // value of 10^16 or more reaches index 4 of sections and throws
            // IndexOutOfRangeException.
            for (int sec = 0; yuan > 0; sec++, yuan /= 10000)
            {
                int part = (int)(yuan % 10000);
                string s = "";
                // Builds the section's text from its lowest digit and stops once no higher digit
                // remains, so a section below 1000 gets no leading zeros.
                for (int i = 0, p = part; i < 4; i++, p /= 10)
                {
                    int d = p % 10;
                    // A zero writes one 零 only after some nonzero lower digit; trailing zeros
                    // write nothing and a run collapses. 1005 builds 伍, then 零伍, then 壹仟零伍.
                    if (d == 0) { if (s != "" && !s.StartsWith("零")) s = "零" + s; }
                    else s = digits[d] + units[i] + s;
                    if (p / 10 == 0) break;
                }
                // An all-zero section writes nothing, not even its suffix, but flags a 零 when
                // lower text exists: 100000001 gives 壹亿零壹.
                if (part == 0) { zero = intPart != ""; continue; }
                if (zero && !intPart.StartsWith("零")) intPart = "零" + intPart;
                intPart = s + sections[sec] + intPart;
                // A section with no thousands digit needs a 零 before it when a higher section
                // follows: 10500 gives 伍佰 and then 壹万零伍佰.
                zero = part < 1000 && yuan >= 10000;
            }
            if (intPart.StartsWith("零")) intPart = intPart.Substring(1);
            string ret = intPart == "" ? "" : intPart + "元";
            // Whole-yuan amounts end with 整, and an amount that rounds to zero gives 零元整.
            if (jiao == 0 && cent == 0) return sign + (ret == "" ? "零元" : ret) + "整";
            if (jiao > 0) ret += digits[jiao] + "角";
            else if (ret != "") ret += "零";
            if (cent > 0) ret += digits[cent] + "分";
            return sign + ret;
        }

        /// <summary>
        /// 阿拉伯数字转英文金额
        /// </summary>
        /// <param name="m"></param>
        /// <returns></returns>
        public static string Num2Dollars(decimal m)
        {

            string txtDollars = "";

            string[] onenine;
            // Indexed by value from 0 to 19, with 0 empty so zero digits add no word.
            onenine = new String[20] { "", "One", "Two", "Three",
                "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten",
                "Eleven", "Twelve", "Thirteen", "Fourteen",
                "Fifteen", "Sixteen", "Seventeen", "Eighteen",
                "Nineteen" };


            string[] twenty;

            // twenty[tens - 2] gives the words for 20 to 90.
            twenty = new String[8] { "Twenty", "Thirty", "Forty", "Fifty",
                "Sixty", "Seventy", "Eighty", "Ninety" };


            string[] thousands;

            // thousands[exponent] names each three-digit group from the lowest; its five entries
            // cover integers of up to 15 digits.
            thousands = new String[5] { "", "Thousand", "Million", "Billion",
                                        "Trillion" };


            string strM;
            string[] strMSplit;
            // The invariant culture fixes '.' as the separator for the split; 12.5 splits into
            // "12" and "5".
            strM = System.Math.Abs(m).ToString(System.Globalization.CultureInfo.InvariantCulture);

            strMSplit = strM.Split('.');




            strM = System.Math.Abs(m).ToString();
            string strDecimal = "";
            string strInt = "";


            if (strMSplit.Length > 1)
            {
                strM = strMSplit[0];
                strDecimal = strMSplit[1];
            }




            // Pads and cuts the fraction to two digits, truncating rather than rounding: "5"
            // becomes 50 cents and "239" becomes 23.
            strDecimal = strDecimal + "00";
            strDecimal = strDecimal.Substring(0, 2);


            try
            {
                int len;
                string sons;
                string oneDigit;
                string twoDigits;
                string threeDigits;
                int threeVal;
                int tens;
                int ones;
                int units;

                len = (strM.Length - 1);
                // Integers longer than 15 digits get no words at all, though cents and the wrapper
                // text are still produced.
                if ((len >= 0) && len < 15)
                {
                    int exponent = 0;

                    // Walks three-digit groups from the right, len being the index of each group's
                    // last digit; 1234 reads "234" and then "1", giving One Thousand Two Hundred
                    // Thirty Four.
                    while (len >= 0)
                    {
                        sons = "";
                        oneDigit = "";
                        twoDigits = "";
                        threeDigits = "";

                        if (len >= 2)
                        {
                            threeVal = int.Parse(strM.Substring((len - 2), 3));
                            // A group of 000 adds nothing, not even its scale word: 1000500 gives
                            // One Million Five Hundred.
                            if (threeVal != 0)
                            {
                                units = threeVal / 100;
                                tens = ((threeVal - units * 100)) / 10;
                                ones = (threeVal - units * 100 - tens * 10);

                                if (units != 0)
                                {
                                    sons = onenine[units] + " Hundred ";
                                }
                                if (tens != 0)
                                {
                                    if (tens == 1)
                                    {

                                        // Ten to nineteen come whole from onenine by their
                                        // two-digit value, so 12 gives Twelve instead of Ten Two.
                                        twoDigits = onenine[(tens * 10 + ones)] + " ";
                                    }
                                    else
                                    {
                                        twoDigits = twenty[(tens - 2)] + " ";
                                        if (ones != 0)
                                        {
                                            threeDigits = onenine[ones] + " ";
                                        }
                                    }
                                }
                                else
                                {
                                    if (ones != 0)
                                    {
                                        threeDigits = onenine[ones] + " ";
                                    }
                                }
                                strInt = sons + twoDigits + threeDigits + thousands[exponent] + " " + strInt;
                            }
                        }
                        else
                        {
                            // we take care of 2 or 1 digits

                            threeVal = int.Parse(strM.Substring(0, len + 1));

                            if (threeVal != 0)
                            {

                                tens = threeVal / 10;
                                ones = (threeVal - (tens * 10));

                                if (tens != 0)
                                {
                                    if (tens == 1)
                                    {
                                        twoDigits = onenine[(tens * 10 + ones)] + " ";
                                    }
                                    else
                                    {
                                        twoDigits = twenty[(tens - 2)] + " ";
                                        if (ones != 0)
                                        {
                                            threeDigits = onenine[ones] + " ";
                                        }
                                    }
                                }
                                else
                                {
                                    if (ones != 0)
                                    {
                                        threeDigits = onenine[ones] + " ";
                                    }
                                }
                                strInt = (twoDigits + threeDigits + thousands[exponent] + " ") + strInt;
                            }
                        }

                        exponent = exponent + 1;
                        len = len - 3;
                    }
                    // Strips the spaces left after the last group, whose scale word is empty.
                    strInt = strInt.TrimEnd();
                }




                sons = "";
                twoDigits = "";
                threeDigits = "";
                threeVal = int.Parse(strDecimal);
                if (threeVal != 0)
                {
                    tens = threeVal / 10;
                    ones = (threeVal - tens * 10);
                    if (tens != 0)
                    {
                        if (tens == 1)
                        {
                            twoDigits = onenine[(tens * 10 + ones)] + " ";
                        }
                        else
                        {
                            twoDigits = twenty[(tens - 2)] + " ";
                            if (ones != 0)
                            {
                                threeDigits = onenine[ones] + " ";
                            }
                        }
                    }
                    else
                    {
                        if (ones != 0)
                        {
                            threeDigits = onenine[ones] + " ";
                        }
                    }
                    // Cents join with "And Cents" after dollars or stand alone: 12.5 gives US
                    // Dollars Twelve And Cents Fifty Only, and 0.07 gives US Dollars Cents Seven
                    // Only.
                    if (strInt.Length > 0)
                    {
                        strInt = strInt + " " + "And Cents" + " " + twoDigits + threeDigits;
                    }
                    else
                    {
                        strInt = "Cents" + " " + twoDigits + threeDigits;
                    }
                }
                // The sign comes from m itself, because the words were built from its absolute
                // value.
                if (m < 0)
                {
                    strInt = ("US Dollars" + " " + "minus" + " " + strInt.TrimEnd()) + " Only";
                }
                else
                {
                    strInt = ("US Dollars" + " " + strInt.TrimEnd()) + " Only";
                }
                return strInt;
            }
            catch (Exception ex)
            {
                
                    // Any exception raised in the conversion yields an empty string.
                    return "";
            }
        }
    }
}
