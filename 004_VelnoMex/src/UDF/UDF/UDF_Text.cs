/*
 * Provides Excel worksheet text functions registered through Excel-DNA: extracting expressions and
 * numbers; cutting, deleting and inserting around a character position or the Nth occurrence of a
 * marker; regular-expression operations; fuzzy best-match lookup over a range; common-text
 * extraction; joining a range; and splitting on several separators. Each public function first
 * turns its Excel arguments into plain strings or arrays. It maps missing or invalid input to
 * Excel error values such as #N/A or #VALUE!, then passes the work to a private helper that
 * returns a string or a number. The helpers share no state. FindNth locates markers for both cut
 * functions, TextAdv.SearchMatch locates them for delete and insert, and TestMatchValue with
 * GetMohuMatchRate scores candidates for both match functions.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using ExcelDna.Integration;
using VelnoMex.UDF.Comm;

namespace VelnoMex.UDF.UDF
{
    /// <summary>
    /// Every member is static and the class has no fields, so calls from separate cells share
    /// nothing. Methods carrying ExcelFunction are registered by Excel-DNA as worksheet functions
    /// under the given Name, while the private methods only serve as helpers.
    /// </summary>
    public class UDF_Text
    {
        /// <summary>
        /// 从orgValue里取算式
        /// </summary>
        /// <param name="orgValue"></param>
        /// <returns></returns>
        [ExcelFunction(Name = "FF.TextGetExp", Description = "提取算式", IsMacroType = true, Category = "表格工具-扩展函数")]
        public static object TextGetExp([ExcelArgument(Description = "输入算式")] object orgValue)
        {

            // Convert.ToString gives "" for a null object, so a null argument and an empty one
            // both end as #N/A rather than an empty result.
            if (string.IsNullOrEmpty(Convert.ToString(orgValue)))
            {
                return ExcelError.ExcelErrorNA;
            }
            else
            {
                return AdvText_Exp(Convert.ToString(orgValue));
            }
        }
        /// <summary>
        /// 取出文本算术表达式，返回结果
        /// </summary>
        /// <param name="v"></param>
        /// <returns></returns>
        private static string AdvText_Exp(string v)
        {
            string fftext = "";
            if (v == null)
            {
                return null;
            }

            // Because of the trailing *, the pattern also matches an empty string at every
            // position. Those empty matches add nothing, so concatenating all matches keeps each
            // run of digits, + - * / =, dots and ASCII or full-width parentheses in order, and
            // drops every other character. For example "长3+4米=7" yields "3+4=7".
            var pattern = @"[-+*/0-9=\.\(\)（）]*";

            var regex = new Regex(pattern);
            MatchCollection collection = null;
            collection = regex.Matches(v);
            foreach (Match item in collection)
            {
                fftext = fftext + item.Value;
            }
            return fftext;
        }

        /// <summary>
        /// 从文本中提取数值，返回开始为数值的数字
        /// </summary>
        /// <param name="orgValue"></param>
        /// <returns></returns>
        [ExcelFunction(Name = "FF.TextGetNum", Description = "提取数字", IsMacroType = true, Category = "表格工具-扩展函数")]
        public static object TextGetNum([ExcelArgument(Description = "参数：文本", AllowReference = true)] object orgValue)
        {
            string org = Comm.DnaHelper.GetCellOrValueAsString(orgValue);
            // An empty string after conversion gives #N/A before the pattern is run.
            if (string.IsNullOrEmpty(org))
            {
                return ExcelError.ExcelErrorNA;
            }
            else
            {
                return AdvText_Value(org);
            }
        }

        private static string AdvText_Value(string v)
        {
            string fftext = "";
            if (v == null)
            {
                return null;
            }
            // The lazy prefix (.*?) grows one character at a time, so group 2 is the first number
            // in the text, with an optional leading sign and an optional decimal part.
            // "abc-12.5kg" gives "-12.5". ".5" gives "5" because a dot with no digit before it is
            // skipped. Text with no digit at all leaves fftext as "".
            var pattern = @"(.*?)(([-+]?[0-9]+)(\.[0-9]+)?)(.*)";
            var regex = new Regex(pattern);
            if (regex.IsMatch(v))
            {
                var match = regex.Match(v);
                fftext = match.Groups[2].Value;
            }
            return fftext;
        }
        /// <summary>
        /// 从指定文本开始截取字符串，返回指定字符段内容（包含开始和结束文本）。
        /// </summary>
        /// <param name="orgString">要截取的字符串或单元格。</param>
        /// <param name="start_index">开始字符出现次数 (正数: 从左数; 0 or -1: 最后一次; -2: 倒数第二次)。</param>
        /// <param name="start_txt">开始字符。</param>
        /// <param name="end_index">结束字符出现次数 (正数: 从左数; 0 or -1: 最后一次; -2: 倒数第二次)。</param>
        /// <param name="end_txt">结束字符。</param>
        /// <returns></returns>
        [ExcelFunction(Name = "FF.TextCut", IsMacroType = true, Category = "表格工具-扩展函数", Description = "从指定文本开始截取字符串，返回指定字符段内容（包含开始和结束文本）。位置参数：正数从1开始，0或-1为最后一个。")]
        public static object TextCut(
            [ExcelArgument(Description = "要截取的字符串或单元格", AllowReference = true)] object orgString,
            [ExcelArgument(Description = "开始字符出现次数（正数从左数，0或-1为最后一次，-2为倒数第二次）")] int start_index,
            [ExcelArgument(Description = "开始字符")] string start_txt,
            [ExcelArgument(Description = "结束字符出现次数（正数从左数，0或-1为最后一次，-2为倒数第二次）")] int end_index,
            [ExcelArgument(Description = "结束字符")] string end_txt)
        {
            string org = Comm.DnaHelper.GetCellOrValueAsString(orgString);
            // An empty source gives #N/A, while an empty start or end marker gives #VALUE!; both
            // markers are required.
            if (string.IsNullOrEmpty(org))
            {
                return ExcelError.ExcelErrorNA;
            }
            if (string.IsNullOrEmpty(start_txt))
            {
                return ExcelError.ExcelErrorValue;
            }

            if (string.IsNullOrEmpty(end_txt))
            {
                return ExcelError.ExcelErrorValue;
            }

            return CutMidChar(org, start_index, start_txt, end_index, end_txt);
        }

        /// <summary>
        /// Returns the span from the first character of the chosen start marker to the last
        /// character of the chosen end marker, with both markers included. With "x[a]y[b]z", start
        /// 1 "[" and end -1 "]", s is 1 and e is 7. That makes endPos 8, and the result is
        /// "[a]y[b]".
        /// </summary>
        private static string CutMidChar(string str, int start_index, string start_txt, int end_index, string end_txt)
        {
            int s = FindNth(str, start_txt, start_index);
            // A start or end marker that is not found gives "" rather than an error value.
            if (s < 0) return "";

            int e = FindNth(str, end_txt, end_index);
            if (e < 0) return "";

            int endPos = e + end_txt.Length;
            // An end marker that finishes at or before the start position means the pair is out of
            // order, so "" is returned before Substring would get a length of zero or less.
            if (endPos > str.Length || endPos <= s) return "";

            return str.Substring(s, endPos - s);
        }

        /// <summary>
        /// Returns the 0-based index where the Nth occurrence of sub starts. A positive n counts
        /// from the left, a negative n from the right, and 0 is treated as -1, the last occurrence.
        /// Occurrences are counted without overlap in both directions. The result is -1 when either
        /// string is empty or when there are fewer than |n| occurrences.
        /// </summary>
        private static int FindNth(string str, string sub, int n)
        {
            if (string.IsNullOrEmpty(str) || string.IsNullOrEmpty(sub)) return -1;

            if (n == 0) n = -1;

            if (n > 0)
            {
                int idx = -1;
                int searchFrom = 0;
                for (int i = 0; i < n; i++)
                {
                    // After each hit the search resumes just past the whole occurrence. For
                    // "a-b-c", "-" and n=2, the first hit is 1, the search resumes at 2, and the
                    // result is 3.
                    idx = str.IndexOf(sub, searchFrom, StringComparison.Ordinal);
                    if (idx < 0) return -1;
                    searchFrom = idx + sub.Length;
                }
                return idx;
            }
            else
            {
                int idx = -1;
                int searchBefore = str.Length;
                // Walks backwards, each later search starting one character before the previous
                // hit. For "a-b-c", "-" and n=-2, the first hit is 3 and the second is 1.
                for (int i = 0; i < -n; i++)
                {
                    // searchBefore reaches 0 when the previous hit was at index 0, and no earlier
                    // occurrence can exist then.
                    if (searchBefore <= 0 || searchBefore - 1 < 0) return -1;
                    idx = str.LastIndexOf(sub, searchBefore - 1, StringComparison.Ordinal);
                    if (idx < 0) return -1;
                    searchBefore = idx;
                }
                return idx;
            }
        }

        /// <summary>
        /// 从指定文本定位后截取指定长度的字符。
        /// </summary>
        /// <param name="orgString">要截取的字符串或单元格。</param>
        /// <param name="start_index">开始字符出现次数 (正数: 从左数; 0 or -1: 最后一次; -2: 倒数第二次)。</param>
        /// <param name="start_txt">开始字符 (定位标记)。</param>
        /// <param name="num_chars">截取几位 (0:从标记到末尾, >0:标记后, <0:标记前)。</param>
        /// <returns></returns>
        [ExcelFunction(Name = "FF.TextCutAfter", Category = "表格工具-扩展函数", Description = "从指定文本定位后截取指定长度的字符。位置参数：正数从1开始，0或-1为最后一个。截取位数：0=从标记到末尾, >0=标记后, <0=标记前。", IsMacroType = true)]
        public static object TextCut(
            [ExcelArgument(Description = "要截取的字符串或单元格", AllowReference = true)] object orgString,
            [ExcelArgument(Description = "开始字符出现次数（正数从左数，0或-1为最后一次，-2为倒数第二次）")] int start_index,
            [ExcelArgument(Description = "开始字符（定位标记）")] string start_txt,
            [ExcelArgument(Description = "截取几位 (0=从标记到末尾, >0=标记后, <0=标记前)")] int num_chars)
        {
            string org = Comm.DnaHelper.GetCellOrValueAsString(orgString);
            if (string.IsNullOrEmpty(org))
            {
                return ExcelError.ExcelErrorNA;
            }
            if (string.IsNullOrEmpty(start_txt))
            {
                return ExcelError.ExcelErrorValue;
            }
            return CutMidChar2Internal(org, start_index, start_txt, num_chars);
        }

        // Internal implementation for CutMidChar2 logic
        private static string CutMidChar2Internal(string str, int find_occurrence_index, string marker_text, int num_chars_to_extract)
        {
            // The occurrence rules match TextCut: positive values count from the left, 0 or -1
            // mean the last occurrence, and -2 means the second to last.
            int markerStartIndex = FindNth(str, marker_text, find_occurrence_index);

            if (markerStartIndex < 0)
            {
                return ""; // Marker text not found
            }

            string result = "";
            // With 0 the marker itself stays at the start of the result. The positive case
            // differs: it starts just after the marker.
            if (num_chars_to_extract == 0) // Extract from marker to the end of the string
            {
                result = str.Substring(markerStartIndex);
            }
            else if (num_chars_to_extract > 0) // Extract from after the marker for num_chars_to_extract characters
            {
                // The text after the marker begins here; a marker that ends exactly at the end of
                // the string leaves nothing to take.
                int extractStart = markerStartIndex + marker_text.Length;
                if (extractStart >= str.Length) // If the marker is at the very end or beyond
                {
                    return ""; // Nothing after the marker to extract
                }
                // The length is clipped to what remains after the marker. For "ab-cd", "-" and 5,
                // extractStart is 3 and Math.Min(5, 2) is 2, giving "cd".
                int actualCharsToExtract = Math.Min(num_chars_to_extract, str.Length - extractStart);
                if (actualCharsToExtract > 0)
                {
                    result = str.Substring(extractStart, actualCharsToExtract);
                }
                else
                {
                    result = "";
                }
            }
            else // num_chars_to_extract < 0: Extract |num_chars_to_extract| characters before the marker
            {
                int numCharsBeforeMarker = Math.Abs(num_chars_to_extract);
                // The start is clamped at 0, so asking for more characters than precede the marker
                // returns everything before it. For example "ab-cd", "-" and -5 gives "ab". The
                // marker is never part of this result.
                int extractStart = Math.Max(0, markerStartIndex - numCharsBeforeMarker);
                int actualLength = markerStartIndex - extractStart;

                if (actualLength > 0)
                {
                    result = str.Substring(extractStart, actualLength);
                }
                else
                {
                    result = ""; // No characters to extract (marker is at start of string)
                }
            }
            return result;
        }


        /// <summary>
        /// 对字符串执行正则表达式操作：替换、判断、提取匹配或提取捕获组。
        /// </summary>
        /// <param name="Str">要操作的源字符串或单元格。</param>
        /// <param name="Patt">正则表达式模式字符串。</param>
        /// <param name="ActionID">操作ID: 
        /// 1 - 替换。[RepStr] 指定替换字符串。
        /// 2 - 判断是否匹配。
        /// 3 - 提取匹配。[Index] 指定提取第几个匹配 (0=全部连接, >0=第N个, <0=倒数第N个)。[Sep] 指定连接符。
        /// 4 - 提取捕获组。[Index] 指定提取哪个捕获组 (0=全部连接, >0=第N个组, <0=倒数第N个组)。需要配合 [MatchInstanceIndex] 和 [Sep]。
        /// </param>
        /// <param name="RepStr">(可选, ActionID=1时用) 替换字符串。</param>
        /// <param name="Index">(可选, ActionID=3或4) 提取/捕获的索引: 0=全部连接, >0=第N个, <0=倒数第N个。</param>
        /// <param name="Sep">(可选, ActionID=3或4, Index=0时用) 连接多个结果时的分隔符。</param>
        /// <param name="MatchInstanceIndex">(可选, ActionID=4时用) 要从中提取捕获组的整体匹配项的索引 (1-based, 0或-1为最后一个)。</param>
        /// <returns>操作结果</returns>
        [ExcelFunction(Category = "表格工具-扩展函数", Name = "FF.Regexp", Description = "对字符串执行正则表达式操作：1=替换, 2=判断, 3=提取匹配, 4=提取捕获组。", IsMacroType = true)]
        public static object Regexp(
            [ExcelArgument(Description = "要操作的源字符串或单元格")] object Str,
            [ExcelArgument(Description = "正则表达式模式")] string Patt,
            [ExcelArgument(Description = "操作ID: 1-替换, 2-判断, 3-提取匹配, 4-提取捕获组")] int ActionID,
            [ExcelArgument(Description = "(可选, ActionID=1时用) 替换字符串")] string RepStr = "",
            [ExcelArgument(Description = "(可选, ActionID=3或4) 提取/捕获的索引: 0=全部连接, >0=第N个, <0=倒数第N个")] int Index = 0,
            [ExcelArgument(Description = "(可选, ActionID=3或4, Index=0时用) 连接多个结果时的分隔符")] string Sep = "",
            [ExcelArgument(Description = "(可选, ActionID=4时用) 要从中提取捕获组的整体匹配项的索引 (1-based, 0或-1为最后一个)")] int MatchInstanceIndex = 1)
        {
            string sourceString = Comm.DnaHelper.GetCellOrValueAsString(Str);

            // Only a null source gives #N/A. An empty string carries on, so a pattern such as ^$
            // can still match it.
            if (sourceString == null)
            {
                return ExcelError.ExcelErrorNA;
            }
            if (string.IsNullOrEmpty(Patt))
            {
                return ExcelError.ExcelErrorValue;
            }

            Regex r;
            // An invalid pattern makes the Regex constructor throw ArgumentException, which is
            // reported as #VALUE!.
            try
            {
                r = new Regex(Patt);
            }
            catch (ArgumentException)
            {
                return ExcelError.ExcelErrorValue;
            }

            switch (ActionID)
            {
                case 1: // Replace
                    // RepStr goes through the same conversion as the source, and a null result
                    // becomes "", so an empty replacement deletes the matches. Regex.Replace also
                    // expands group references such as $1 inside it.
                    string actualRepStr = Comm.DnaHelper.GetCellOrValueAsString(RepStr);
                    if (actualRepStr == null) actualRepStr = "";
                    return r.Replace(sourceString, actualRepStr);

                case 2: // IsMatch
                    // Returns a boolean, which Excel shows as TRUE or FALSE.
                    return r.IsMatch(sourceString);

                case 3: // Extract Match
                    MatchCollection mc_extract = r.Matches(sourceString);
                    // No match yields an empty string, not #N/A, whatever Index is.
                    if (mc_extract.Count == 0)
                    {
                        return "";
                    }
                    if (Index == 0)
                    {
                        StringBuilder sb = new StringBuilder();
                        for (int k = 0; k < mc_extract.Count; k++)
                        {
                            sb.Append(mc_extract[k].Value);
                            // The separator goes only between matches, never after the last one.
                            // An empty Sep simply concatenates them.
                            if (k < mc_extract.Count - 1 && !string.IsNullOrEmpty(Sep))
                            {
                                sb.Append(Sep);
                            }
                        }
                        return sb.ToString();
                    }
                    else
                    {
                        int targetMatchIdx_extract;
                        if (Index > 0)
                        {
                            targetMatchIdx_extract = Index - 1;
                        }
                        else
                        {
                            // A negative Index counts from the end. With 3 matches, -1 maps to 2
                            // (the last) and -3 to 0. An Index of -4 falls outside and gives #N/A,
                            // as does any positive Index larger than the count.
                            targetMatchIdx_extract = mc_extract.Count + Index;
                        }
                        if (targetMatchIdx_extract >= 0 && targetMatchIdx_extract < mc_extract.Count)
                        {
                            return mc_extract[targetMatchIdx_extract].Value;
                        }
                        else
                        {
                            return ExcelError.ExcelErrorNA;
                        }
                    }

                case 4: // Extract Capture Groups
                    MatchCollection mc_capture = r.Matches(sourceString);
                    if (mc_capture.Count == 0)
                    {
                        return "";
                    }

                    int actualMatchInstIdx_capture;
                    // Chooses the whole match whose groups are read. Both 0 and -1 mean the last
                    // match, positive values are 1-based, and other negatives count from the end,
                    // so with 3 matches -2 picks index 1.
                    if (MatchInstanceIndex == 0 || MatchInstanceIndex == -1)
                    {
                        actualMatchInstIdx_capture = mc_capture.Count - 1;
                    }
                    else if (MatchInstanceIndex > 0)
                    {
                        actualMatchInstIdx_capture = MatchInstanceIndex - 1;
                    }
                    else
                    {
                        actualMatchInstIdx_capture = mc_capture.Count + MatchInstanceIndex;
                    }
                    if (actualMatchInstIdx_capture < 0 || actualMatchInstIdx_capture >= mc_capture.Count)
                    {
                        return ExcelError.ExcelErrorNA;
                    }
                    // Groups[0] is always the whole match, so capture groups start at 1, and a
                    // pattern without groups has a count of 1.
                    GroupCollection gc = mc_capture[actualMatchInstIdx_capture].Groups;
                    // When the pattern has no capture groups, any nonzero Index gives #N/A.
                    if (gc.Count <= 1 && Index != 0)
                    {
                        if (Index == 0) return ""; else return ExcelError.ExcelErrorNA;
                    }
                    if (Index == 0)
                    {
                        StringBuilder sb = new StringBuilder();
                        // Index 0 concatenates groups 1 to Count-1, with Sep between them. A group
                        // that did not take part in the match adds an empty string. With no groups
                        // the loop does not run and the result is "".
                        for (int k = 1; k < gc.Count; k++)
                        {
                            sb.Append(gc[k].Value);
                            if (k < gc.Count - 1 && !string.IsNullOrEmpty(Sep))
                            {
                                sb.Append(Sep);
                            }
                        }
                        return sb.ToString();
                    }
                    else
                    {
                        int tgi_capture;
                        if (Index > 0)
                        {
                            // A positive Index is already a group number, because group 0 is left
                            // out. A negative one counts back from the last group, so with two
                            // groups (Count 3) -1 gives group 2 and -2 gives group 1. The > 0
                            // check below keeps group 0, the whole match, from being returned.
                            tgi_capture = Index;
                        }
                        else
                        {
                            tgi_capture = gc.Count + Index;
                        }
                        if (tgi_capture > 0 && tgi_capture < gc.Count)
                        {
                            return gc[tgi_capture].Value;
                        }
                        else
                        {
                            return ExcelError.ExcelErrorNA;
                        }
                    }
                default:
                    // Any ActionID other than 1 to 4 gives #VALUE!.
                    return ExcelError.ExcelErrorValue;
            }
        }

        /// <summary>
        /// 在一个区域中查找与给定文本最相似的文本。
        /// </summary>
        /// <param name="v">要查找的源文本或单元格。</param>
        /// <param name="areaParam">要从中搜索的单元格区域。</param>
        /// <returns>区域中最匹配的文本，如果未找到则返回空字符串，或返回错误码。</returns>
        [ExcelFunction(Name = "FF.TextMatch", Category = "表格工具-扩展函数", Description = "在一个区域中查找与给定文本最相似的文本。")]
        public static object TextMatch(
            [ExcelArgument(Description = "要查找的源文本或单元格。")] object v,
            [ExcelArgument(Description = "要从中搜索的单元格区域。", AllowReference = true)] object areaParam)
        {
            // An error value passed as the text to find is returned unchanged.
            if (v is ExcelError) return v; // Propagate error from source

            if (DnaHelper.IsMissOrEmpty(v))
            {
                return ExcelError.ExcelErrorNA;
            }

            string srcStrToMatch = Convert.ToString(v);

            object[,] searchAreaData;

            // Coerce areaParam to Value2 format, whether it's a reference or already an array/value
            if (areaParam is ExcelReference areaRef)
            {
                object coercedArea = areaRef.GetValue(); // Gets array for ranges, or a single value/ExcelError
                // A multi-cell range arrives as a 2D array and is used as it is. A single
                // non-empty cell is wrapped into a 1x1 array so GetMaxMatch can treat both alike.
                // An empty cell or an error gives #N/A.
                if (coercedArea is object[,] array2D)
                {
                    searchAreaData = array2D;
                }
                else if (coercedArea != null && !(coercedArea is ExcelError) && coercedArea != ExcelEmpty.Value) // Single cell reference
                {
                    searchAreaData = new object[1, 1];
                    searchAreaData[0, 0] = coercedArea;
                }
                else
                {
                    return ExcelError.ExcelErrorNA;
                }
            }
            else if (areaParam is object[,] passedArray)
            {
                // An array value is searched as it is, without a reference lookup.
                searchAreaData = passedArray;
            }
            else if (areaParam != null && !(areaParam is ExcelError) && areaParam != ExcelEmpty.Value && !DnaHelper.IsMissOrEmpty(areaParam)) // Direct single value
            {
                searchAreaData = new object[1, 1];
                searchAreaData[0, 0] = areaParam;
            }
            else
            {
                return ExcelError.ExcelErrorNA;
            }

            // The result is the text of the best-scoring cell, or "" when the area holds no
            // non-blank cell.
            return GetMaxMatch(srcStrToMatch, searchAreaData);
        }

        /// <summary>
        /// 计算两个文本之间的相似度百分比 (0到1之间的小数)。
        /// </summary>
        /// <param name="v">第一个文本或单元格。</param>
        /// <param name="v2">第二个文本或单元格。</param>
        /// <returns>相似度百分比 (0-1之间的小数)。</returns>
        [ExcelFunction(Name = "FF.TextMatchRate", Category = "表格工具-扩展函数", Description = "计算两个文本之间的相似度百分比 (0到1之间的小数)")]
        public static object TextMatchRate([ExcelArgument(Description = "第一个文本或单元格。")] object v, [ExcelArgument(Description = "第一个文本或单元格。")] object v2)
        {
            if (DnaHelper.IsMissOrEmpty(v))
            {
                return ExcelError.ExcelErrorNA;
            }
            if (DnaHelper.IsMissOrEmpty(v2))
            {
                return ExcelError.ExcelErrorNA;
            }
            // Both arguments are converted with Convert.ToString and scored with the same fuzzy
            // rate TextMatch uses, giving a double from 0 to 1.
            return TestMatchValue(Convert.ToString(v), Convert.ToString(v2), 1);
        }

        /// <summary>
        /// Scans the area row by row, left to right, and scores each non-blank cell against the
        /// source with GetMohuMatchRate (through TestMatchValue with code 1), keeping the highest.
        /// Because the comparison is strictly greater, the first cell in that order wins a tie.
        /// Starting from GetLowerBound lets arrays whose bounds do not start at 0 be scanned as
        /// well.
        /// </summary>
        private static string GetMaxMatch(string sourceStrToMatch, object[,] searchAreaData)
        {
            if (searchAreaData == null)
            {
                return "";
            }

            // GetUpperBound gives the last valid index, which is why both loops run with <=.
            long dimension0UpperBound = searchAreaData.GetUpperBound(0); // Rows
            long dimension1UpperBound = searchAreaData.GetUpperBound(1); // Columns

            double bestMatchPercentage = -1.0; // Use -1.0 to ensure any valid match (even 0%) is found
            string bestMatchString = "";

            for (int i = searchAreaData.GetLowerBound(0); i <= dimension0UpperBound; i++) // Rows
            {
                for (int j = searchAreaData.GetLowerBound(1); j <= dimension1UpperBound; j++) // Columns
                {
                    object cellValue = searchAreaData[i, j];

                    // Skip empty cells and errors in the search area
                    if (cellValue == null || cellValue == ExcelEmpty.Value || cellValue is ExcelError)
                    {
                        continue;
                    }

                    // Numbers and booleans are compared through their ToString text.
                    string currentAreaStr = Convert.ToString(cellValue);
                    if (string.IsNullOrEmpty(currentAreaStr.Trim()))
                    { // Skip if cell content is empty or whitespace after conversion
                        continue;
                    }

                    double matchPercentage = TestMatchValue(sourceStrToMatch, currentAreaStr, 1);

                    // For the source "abc", the cell "abxd" scores 2/4 = 0.5 (two of the three
                    // characters found, divided by the longer length). The cell "ab" then scores
                    // 2/3 and replaces it.
                    if (matchPercentage > bestMatchPercentage)
                    {
                        bestMatchPercentage = matchPercentage;
                        bestMatchString = currentAreaStr;
                    }
                }
            }
            return bestMatchString;
        }

        /// <summary>
        /// Scores s2 against s1 according to the code ch. Code 1 is the fuzzy character rate. Codes
        /// 100 to 107 are all-or-nothing tests that return 1.0 or 0.0: contains, every character
        /// present, starts with and ends with, each in both directions. Any other code returns 0.0.
        /// Every call in this file passes 1.
        /// </summary>
        private static double TestMatchValue(string s1, string s2, int ch)
        {
            // s1 is sourceStrToMatch (needle)
            // s2 is areaStr (haystack, from the search area)

            if (ch == 1) // Fuzzy matching
            {
                return GetMohuMatchRate(s1, s2);
            }
            else
            {
                if (ch == 102) // s2 starts with s1
                {
                    if (s2.IndexOf(s1) == 0) return 1.0;
                }
                else if (ch == 103) // s2 ends with s1
                {
                    // Ends-with is tested by taking the last occurrence and checking that it
                    // finishes exactly at the end. For s2 "abcab" and s1 "ab", the last occurrence
                    // is at 3 and 5 - 2 = 3, so the result is 1.0.
                    int pos_s2 = s2.LastIndexOf(s1);
                    if (pos_s2 < 0) return 0.0;
                    if (pos_s2 == s2.Length - s1.Length) return 1.0;
                }
                else if (ch == 100) // s2 contains s1
                {
                    if (s2.IndexOf(s1) >= 0)
                    {
                        return 1.0;
                    }
                }
                else if (ch == 101) // every character of s1 is in s2
                {
                    if (isContainFenShan(s1, s2))
                    {
                        return 1.0;
                    }
                }
                else if (ch == 106) // Source String if startswith AREA
                {
                    if (s1.IndexOf(s2) == 0) return 1.0;
                }
                else if (ch == 107) // Source String if endswith AREA
                {
                    // The same last-occurrence test as code 103, with the roles of the two strings
                    // swapped.
                    int pos_s1 = s1.LastIndexOf(s2);
                    if (pos_s1 < 0) return 0.0;
                    if (pos_s1 == s1.Length - s2.Length) return 1.0;
                }
                else if (ch == 104) // Source String if contain AREA
                {
                    if (s1.IndexOf(s2) >= 0)
                    {
                        return 1.0;
                    }
                }
                else if (ch == 105) // every character of s2 is in s1
                {
                    if (isContainFenShan(s2, s1))
                    {
                        return 1.0;
                    }
                }
                return 0.0;
            }
        }


        /// <summary>
        /// 检查字符串s1的每个字符是否都出现在字符串s2中。
        /// </summary>
        /// <param name="s1">要检查的字符串。</param>
        /// <param name="s2">包含的字符串。</param>
        /// <returns>如果s1的每个字符都在s2中，则返回true，否则返回false。</returns>
        private static bool isContainFenShan(string s1, string s2)
        {
            // Either string being empty gives false, so an empty s1 is never reported as
            // contained.
            if (s2 == null || s2.Length == 0)
            {
                return false;
            }
            if (s1 == null || s1.Length == 0)
            {
                return false;
            }
            // More distinct characters than s2 is long cannot all be in s2. Repeats are not
            // counted, so "aab" is inside "ab".
            if (new HashSet<char>(s1).Count > s2.Length)
            {
                return false;
            }

            string substringChars = s1;
            string mainString = s2;

            // Each character of s1 is looked up on its own as a one-character string, so order and
            // repeats in s1 are ignored: "cab" counts as contained in "abc".
            for (int i = 0; i < substringChars.Length; i++) // Iterate through characters of s1
            {
                if (mainString.IndexOf(substringChars.Substring(i, 1)) < 0)
                {
                    // Not found, s1 is not fully contained in s2
                }
                else
                {
                    continue; // Found this char, check next char of s1
                }
                return false; // If any char of s1 is not in s2, then s1 IS NOT contained in s2
            }
            return true; // All characters of s1 were found in s2
        }

        /// <summary>
        /// 计算两个字符串的相似度，返回较短字符串中出现在较长字符串里的字符数占较长字符串长度的比例。
        /// </summary>
        /// <remarks>注意：这并不是 '字符在对应位置上是否相同' 的精度匹配。<br/>
        /// 它只计算较短字符串的单个字符是否存在于较长字符串中，而不考虑顺序或出现次数。
        /// </remarks>
        /// <param name="s1">要比较的字符串。</param>
        /// <param name="s2">要比较的字符串。</param>
        /// <returns>比例 (0 到 1)。</returns>
        private static double GetMohuMatchRate(string s1, string s2)
        {
            // Either string being empty gives 0, which also avoids dividing by a zero length.
            if (s2 == null || s2.Length == 0)
            {
                return 0;
            }
            if (s1 == null || s1.Length == 0)
            {
                return 0;
            }

            string shorterStr, longerStr;
            // On equal lengths s2 is taken as the shorter, so the result can depend on argument
            // order. ("ab", "aa") counts "aa" within "ab" and gives 1.0, while ("aa", "ab") counts
            // "ab" within "aa" and gives 0.5.
            if (s1.Length < s2.Length) // s1 is shorter
            { shorterStr = s1; longerStr = s2; }
            else // s2 is shorter or equal
            { shorterStr = s2; longerStr = s1; }

            int countInLonger = 0;
            for (int i = 0; i < shorterStr.Length; i++)
            {
                if (longerStr.IndexOf(shorterStr.Substring(i, 1)) >= 0)
                {
                    countInLonger++;
                }
            }
            // Every found character of the shorter string is counted, repeats included, and the
            // total is divided by the longer length, so the value stays between 0 and 1. For
            // example "abc" against "abxd" gives 2/4 = 0.5.
            return (double)countInLonger / (double)longerStr.Length;
        }

        /// <summary>
        /// 从指定文本开始删除字符串，返回字符串内容
        /// </summary>
        /// <param name="orgString">要删除的字符串</param>
        /// <param name="start_index">从开始字符位置，第几个（从1开始，-1表示从右往左第一个，-2表示从右往左第二个）</param>
        /// <param name="start_txt">开始字符（为空表示第N个个字符为任意字符）</param>
        /// <param name="end_index">结束字符位置，第几个（从1开始，-1表示从右往左第一个，-2表示从右往左第二个）</param>
        /// <param name="end_txt">结束字符（为空表示第N个个字符为任意字符）</param>
        /// <returns></returns>
        [ExcelFunction(Name = "FF.TextDel", Category = "表格工具-扩展函数", Description = "从指定文本开始删除字符串，返回字符串内容")]
        public static object TextDel(
            [ExcelArgument(Description = "要删除的字符串或单元格", AllowReference = true)] object orgString,
            [ExcelArgument(Description = "从开始字符位置，第几个（从1开始，-1表示从右往左第一个，-2表示从右往左第二个）", AllowReference = true)] int start_index,
            [ExcelArgument(Description = "开始字符（为空表示第N个个字符为任意字符）")] string start_txt,
            [ExcelArgument(Description = "结束字符位置，第几个（从1开始，-1表示从右往左第一个，-2表示从右往左第二个）", AllowReference = true)] int end_index,
            [ExcelArgument(Description = "结束字符（为空表示第N个个字符为任意字符）")] string end_txt)
        {
            string str = DnaHelper.GetCellOrValueAsString(orgString);

            if (DnaHelper.IsMissOrEmpty(str))
            {
                return ExcelError.ExcelErrorNA;
            }
            if (DnaHelper.IsMissOrEmpty(start_index.ToString()))
            {
                return ExcelError.ExcelErrorNA;
            }
            if (DnaHelper.IsMissOrEmpty(end_index.ToString()))
            {
                return ExcelError.ExcelErrorNA;
            }

            return DelMidChar(str, start_index, start_txt, end_index, end_txt);
        }

        /// <summary>
        /// Removes the inclusive range from p1 to p2 and returns the rest. When the end lies before
        /// the start, the result is an empty string, not the unchanged text. For "ABCDE" with start
        /// 2, end 4 and no marker texts, p1 is 1 and p2 is 3, so the result is "AE".
        /// </summary>
        private static string DelMidChar(string str, int start_index, string start_txt, int end_index, string end_txt)
        {
            string s = "";
            int p1 = 0; // The index of the first character to be REMOVED (0-based)
            int p2 = 0; // The index of the last character to be REMOVED (0-based)

            // Determine start_index for start_txt
            bool searchStartFromRight = false;
            // A negative index only sets the search direction; its magnitude is the 1-based count
            // used below.
            if (start_index < 0)
            {
                searchStartFromRight = true;
                start_index = Math.Abs(start_index); // Use absolute for SearchMatch
            }

            // Without start text, -2 on "ABCDE" gives p1 = 5 - 2 = 3, the position of "D".
            if (DnaHelper.IsMissOrEmpty(start_txt))
            {
                // With no start text, the position is the 1-based character index, counted from the right when negative.
                p1 = searchStartFromRight ? str.Length - start_index : start_index - 1; // 0-based, this is the char *at* this index
            }
            else
            {
                // With start text the removal begins at the first character of the chosen
                // occurrence, so the start text itself is deleted as well.
                p1 = TextAdv.SearchMatch(str, start_txt, start_index, searchStartFromRight);
            }

            // Determine end_index for end_txt
            bool searchEndFromRight = false;
            if (end_index < 0)
            {
                searchEndFromRight = true;
                end_index = Math.Abs(end_index);
            }

            if (DnaHelper.IsMissOrEmpty(end_txt))
            {
                p2 = searchEndFromRight ? str.Length - end_index : end_index - 1; // 0-based, this is the char *at* this index
            }
            else
            {
                p2 = TextAdv.SearchMatch(str, end_txt, end_index, searchEndFromRight);
                // The end text is included in the deletion. For end text "]]" found at index 3, p2
                // becomes 4, the index of its second character.
                p2 = p2 + end_txt.Length - 1; // p2 is now the 0-based index of the last char of end_txt occurrence
            }

            if (p2 >= p1)
            {
                s = str.Substring(0, p1) + str.Substring(p2 + 1);
            }
            return s;
        }

        /// <summary>
        /// 从指定位置（文本或字符索引）开始删除字符串，返回删除后的字符串内容。
        /// </summary>
        /// <param name="orgStringObj">要操作的源字符串或单元格。</param>
        /// <param name="startRefPoint">起始点：如果pattern为空，是字符位置 (1-based; 负数表示从右往左)；若pattern非空，是第N个匹配项 (1-based; -N表示从右往左)。</param>
        /// <param name="startPatternObj">(可选) 定位用的文本。若为空，startRefPoint为字符索引。</param>
        /// <param name="numCharsObj">(可选) 删除长度: >0向右删, <0向左删, 0删到锚点右方结尾</param>
        /// <returns>操作后的字符串。</returns>
        [ExcelFunction(Name = "FF.TextDelAfter", Category = "表格工具-扩展函数", Description = "从指定位置（文本或字符索引）开始删除字符串，返回删除后的字符串内容。")]
        public static object TextDelAfter(
            [ExcelArgument(Description = "要操作的源字符串或单元格", AllowReference = true)] object orgStringObj,
            [ExcelArgument(Description = "起始点：字符位置或匹配序号 (1-based; 负数表示从右往左)")] int startRefPoint,
            [ExcelArgument(Description = "(可选) 定位用的文本；若为空，startRefPoint为字符索引")] object startPatternObj,
            [ExcelArgument(Description = "(可选) 删除长度: >0向右删, <0向左删, 0删到锚点右方结尾")] object numCharsObj)
        {
            try
            {
                // Every step below runs inside this try, so any exception thrown while computing
                // the result is reported as #VALUE!.
                string orgString = Comm.DnaHelper.GetCellOrValueAsString(orgStringObj);

                string startPattern = null;
                // An empty pattern is treated as absent, which switches to character-position
                // mode.
                if (startPatternObj != ExcelMissing.Value && startPatternObj != null)
                {
                    startPattern = Comm.DnaHelper.GetCellOrValueAsString(startPatternObj);
                    if (string.IsNullOrEmpty(startPattern))
                    {
                        startPattern = null; // Treat empty string as missing pattern
                    }
                }

                int numChars;
                // The deletion length may arrive as a number, as text or not at all. Missing means
                // 0, which deletes to the end. A double is truncated toward zero, so 2.9 becomes 2
                // and -2.9 becomes -2. Text must parse as an integer, or the result is #VALUE!.
                if (numCharsObj == ExcelMissing.Value || numCharsObj == null)
                {
                    numChars = 0; // Default to delete to end if numChars is missing
                }
                else if (numCharsObj is double dNumChars)
                {
                    numChars = (int)dNumChars;
                }
                else if (int.TryParse(Comm.DnaHelper.GetCellOrValueAsString(numCharsObj), out int iNumChars))
                {
                    numChars = iNumChars;
                }
                else
                {
                    return ExcelError.ExcelErrorValue; // Invalid numChars format
                }

                if (startRefPoint == 0)
                {
                    return ExcelError.ExcelErrorValue; // startRefPoint is always required and cannot be 0
                }

                int anchorLeftCharIndexEx = -1;

                if (startPattern == null) // Char position mode (startRefPoint = character index)
                {
                    // For an empty source only 1 or -1 with a length of 0 is accepted, giving "";
                    // any other combination is #VALUE!.
                    if (orgString.Length == 0)
                    { // Modifying an empty string
                        if ((startRefPoint == 1 || startRefPoint == -1) && numChars == 0)
                            return "";
                        return ExcelError.ExcelErrorValue;
                    }

                    if (startRefPoint > 0)
                    { // e.g. 1 for "A", 2 for "B" in "ABC"
                        anchorLeftCharIndexEx = startRefPoint - 1;
                    }
                    else
                    { // startRefPoint < 0, e.g. -1 for "C" in "ABC" (index 2), -2 for "B" (index 1)
                        anchorLeftCharIndexEx = orgString.Length + startRefPoint;
                    }

                    // The anchor may equal the length, one past the last character, which
                    // startRefPoint = Length + 1 reaches. Anything below 0 or beyond that is
                    // #VALUE!.
                    if (anchorLeftCharIndexEx < 0 || anchorLeftCharIndexEx > orgString.Length)
                    {
                        return ExcelError.ExcelErrorValue;
                    }
                    // Deleting to the right from one past the end removes nothing, so the source
                    // is returned unchanged.
                    if (anchorLeftCharIndexEx == orgString.Length && numChars > 0)
                    {
                        return orgString;
                    }
                }
                else // Pattern mode
                {
                    if (string.IsNullOrEmpty(orgString))
                    {
                        return ExcelError.ExcelErrorNA;
                    }
                    int currentOccurrence = startRefPoint;
                    int matchCharIdxStart = -1;

                    // Positive occurrences are found left to right, resuming one character after
                    // each hit, so overlapping occurrences are counted: in "aaa" the 2nd "aa"
                    // starts at 1.
                    if (currentOccurrence > 0)
                    {
                        int searchStartPoint = 0;
                        for (int i = 0; i < currentOccurrence; i++)
                        {
                            if (searchStartPoint >= orgString.Length)
                            { matchCharIdxStart = -1; break; }
                            matchCharIdxStart = orgString.IndexOf(startPattern, searchStartPoint);
                            if (matchCharIdxStart == -1) break;
                            searchStartPoint = matchCharIdxStart + 1;
                        }
                    }
                    else
                    { // startRefPoint < 0 (Nth from right)
                        // For -N the search walks backwards, each time limiting the next search to
                        // text before the start of the previous hit.
                        currentOccurrence = -currentOccurrence;
                        int searchEndPointLimit = orgString.Length;
                        for (int i = 0; i < currentOccurrence; i++)
                        {
                            if (searchEndPointLimit <= 0)
                            {
                                matchCharIdxStart = -1;
                                break;
                            }
                            matchCharIdxStart = orgString.LastIndexOf(startPattern, searchEndPointLimit - 1);
                            if (matchCharIdxStart == -1) break;
                            searchEndPointLimit = matchCharIdxStart;
                        }
                    }

                    // A pattern with fewer occurrences than requested gives #N/A.
                    if (matchCharIdxStart == -1)
                    {
                        return ExcelError.ExcelErrorNA;
                    }
                    // In pattern mode the anchor is the first character of the pattern. A
                    // rightward or to-the-end deletion therefore removes the pattern itself, and a
                    // leftward deletion stops just before it.
                    anchorLeftCharIndexEx = matchCharIdxStart;
                }

                if (orgString.Length == 0) return "";
                int ind;
                int lenToDelete;
                // Deleting to the end starts at the anchor and includes it. "ABCDE" with 3 and 0
                // removes "CDE" and gives "AB".
                if (numChars == 0)
                {
                    if (anchorLeftCharIndexEx < 0 || anchorLeftCharIndexEx >= orgString.Length)
                    {
                        // Must be exactly at the end
                        if (anchorLeftCharIndexEx == orgString.Length) return orgString;
                        else return ExcelError.ExcelErrorValue;
                    }
                    ind = anchorLeftCharIndexEx;
                    lenToDelete = orgString.Length - ind;
                }
                else if (numChars > 0)
                {
                    if (anchorLeftCharIndexEx < 0 || anchorLeftCharIndexEx >= orgString.Length)
                    {
                        return orgString; // Nothing deleted if anchor is outside
                    }
                    ind = anchorLeftCharIndexEx;
                    // Rightward deletion also includes the anchor and is clipped at the end.
                    // "ABCDE" with 2 and 2 removes "BC", giving "ADE"; a length of 10 would remove
                    // "BCDE".
                    lenToDelete = Math.Min(numChars, orgString.Length - ind);
                }
                else
                { // numChars < 0 (delete numChars.Abs() characters to the left of the anchor)
                    if (anchorLeftCharIndexEx <= 0 || anchorLeftCharIndexEx > orgString.Length)
                    {
                        // An anchor at index 0 has nothing to its left, so the source comes back
                        // unchanged.
                        if (anchorLeftCharIndexEx == 0) return orgString;
                        return ExcelError.ExcelErrorValue; // Anchor is outside [0, L].
                    }
                    // Leftward deletion leaves out the anchor and is clipped at the start. "ABCDE"
                    // with 4 and -2 has anchor 3, deletes 2 characters from index 1 and gives
                    // "ADE". With -9 it deletes the 3 characters before the anchor, giving "DE".
                    lenToDelete = -numChars; // positive deletion count
                    ind = anchorLeftCharIndexEx - lenToDelete;
                    if (ind < 0)
                    {
                        lenToDelete = anchorLeftCharIndexEx;
                        ind = 0;
                    }
                }
                // The remaining checks keep Remove within the string; an empty or out-of-range
                // span returns the source unchanged.
                if (lenToDelete <= 0) return orgString;

                if (ind < 0) ind = 0;
                if (ind > orgString.Length) return orgString;
                if (ind + lenToDelete > orgString.Length)
                {
                    lenToDelete = orgString.Length - ind;
                }
                if (lenToDelete <= 0) return orgString;

                return orgString.Remove(ind, lenToDelete);
            }
            catch (Exception)
            {
                return ExcelError.ExcelErrorValue;
            }
        }


        /// <summary>
        /// 从指定位置（文本或字符索引）开始插入字符串。
        /// </summary>
        /// <param name="orgStringObj">源字符串或单元格。</param>
        /// <param name="refPoint">定位点：如果pattern为空，这是字符位置 (1-based; 负数从右往左)；若pattern非空，是第N个匹配项 (1-based; -N表示从右往左)。</param>
        /// <param name="patternObj">(可选) 定位用的文本；若为空，refPoint为字符索引。</param>
        /// <param name="insertTextObj">要插入的文本或单元格。</param>
        /// <param name="isRightObj">(可选) true: 插入到定位点右边, false: 左边。默认true。</param>
        /// <returns>操作后的字符串。</returns>
        [ExcelFunction(Name = "FF.TextInsert", Category = "表格工具-扩展函数", Description = "从指定位置（文本或字符索引）开始插入字符串。")]
        public static object TextInsert(
            [ExcelArgument(Description = "源字符串或单元格", AllowReference = true)] object orgStringObj,
            [ExcelArgument(Description = "定位点：字符位置或匹配序号 (1-based; 负数从右往左)")] int refPoint,
            [ExcelArgument(Description = "(可选) 定位用的文本；若为空，refPoint为字符索引")] object patternObj,
            [ExcelArgument(Description = "要插入的文本或单元格", AllowReference = true)] object insertTextObj,
            [ExcelArgument(Description = "(可选) true: 插入到定位点右边, false: 左边. 默认true")] object isRightObj)
        {
            // The source and the text to insert go through the same cell-or-value conversion.
            string orgString = DnaHelper.GetCellOrValueAsString(orgStringObj);
            string insertTextString = DnaHelper.GetCellOrValueAsString(insertTextObj);
            string pattern;
            bool insertToRight;

            // Check insertTextString first
            if (DnaHelper.IsMissOrEmpty(insertTextString) && insertTextString == "")
            {
                // Inserting an empty string changes nothing, so the source is returned as it is.
                return orgString;
            }

            // Parameters parsing
            pattern = null;
            // An empty pattern counts as absent, which switches InsertMidCharInternal to
            // character-position mode.
            if (patternObj != ExcelMissing.Value && patternObj != null)
            {
                pattern = DnaHelper.GetCellOrValueAsString(patternObj);
                if (string.IsNullOrEmpty(pattern))
                {
                    pattern = null;
                }
            }

            insertToRight = true;
            // The side defaults to right. A bool is used directly, and text is accepted only if
            // bool.TryParse reads it, such as "false". Any other value keeps the default,
            // including a number such as 0, whose text does not parse.
            if (isRightObj != ExcelMissing.Value && isRightObj != null)
            {
                if (isRightObj is bool bParam)
                {
                    insertToRight = bParam;
                }
                else if (bool.TryParse(isRightObj.ToString(), out bool pIsRight))
                {
                    insertToRight = pIsRight;
                }
            }

            // A reference point of 0 is rejected because positions are 1-based from either end.
            if (refPoint == 0) return ExcelError.ExcelErrorValue;

            return InsertMidCharInternal(orgString, refPoint, pattern, insertTextString, insertToRight);
        }

        /// <summary>
        /// Works out a 0-based insertion position between 0 and the string length and inserts
        /// insTxt there. Failures come back as Excel error values rather than exceptions.
        /// </summary>
        private static object InsertMidCharInternal(string str, int refPointOccurrence, string pattern, string insTxt, bool insertToRight)
        {
            int calculatedInsertionCharPos = -1; // This is the 0-based char position *for* the insertion

            if (string.IsNullOrEmpty(pattern))
            {
                int refPointCharPosInString; // The 0-based character position of the actual string char that the refPoint corresponds to

                // In character mode the reference names a character (1 is the first, -1 the last),
                // and the side decides whether text goes before or after it. "ABC" with 2 to the
                // right inserts at 2, giving "AB" + text + "C". With -1 to the left it also
                // inserts at 2, before "C".
                if (refPointOccurrence > 0)
                {
                    refPointCharPosInString = refPointOccurrence - 1;
                }
                else
                { // refPointOccurrence < 0
                  // Example: Right Most (-1) of length L. 0-based: L-1. Formula: L + (-1) = L-1.
                  // Example: Right 2nd (-2) of length L. 0-based: L-2. Formula: L + (-2) = L-2.
                    refPointCharPosInString = str.Length + refPointOccurrence;
                }

                // refPointCharPosInString must be a valid character index in the string
                if (refPointCharPosInString < 0 || refPointCharPosInString >= str.Length)
                {
                    // Out-of-range references are kept only for 1 or -1 on an empty string, where
                    // the position becomes 0. Every other reference past either end of the string
                    // gives #VALUE!.
                    if (refPointOccurrence == 1 && !insertToRight) refPointCharPosInString = 0; // "A", 1, false -> insert before A
                    else if (refPointOccurrence == -1 && insertToRight && str.Length > 0) refPointCharPosInString = str.Length - 1; // "A", -1, true -> insert after A
                    else if (str.Length == 0 && (refPointOccurrence == 1 || refPointOccurrence == -1))
                    {
                        refPointCharPosInString = 0; // "" , 1, AnyDirection or "" , -1, AnyDirection -> insert at 0
                    }
                    else
                    {
                        return ExcelError.ExcelErrorValue; // Point references beyond the string's limits
                    }
                }

                if (str.Length == 0)
                { // Special handling for inserting into an empty string
                    calculatedInsertionCharPos = 0; // Always insert at 0 for empty string
                }
                else
                {
                    if (insertToRight)
                    {
                        calculatedInsertionCharPos = refPointCharPosInString + 1;
                    }
                    else
                    {
                        calculatedInsertionCharPos = refPointCharPosInString;
                    }
                }
            }
            else
            { // Pattern mode
                bool searchFromRight = refPointOccurrence < 0;
                int occurrenceN = Math.Abs(refPointOccurrence);

                // The marker is found through TextAdv.SearchMatch with the absolute occurrence
                // count and a right-to-left flag for negative values. A result of -1 is reported
                // as #N/A.
                int actualPatternStartIndex = TextAdv.SearchMatch(str, pattern, occurrenceN, searchFromRight);
                if (actualPatternStartIndex == -1)
                {
                    return ExcelError.ExcelErrorNA;
                }

                // Inserting to the right puts the text right after the marker's last character;
                // inserting to the left puts it at the marker's start. "a-b" with "-" and X gives
                // "a-Xb" or "aX-b".
                if (insertToRight)
                {
                    calculatedInsertionCharPos = actualPatternStartIndex + pattern.Length;
                }
                else
                {
                    calculatedInsertionCharPos = actualPatternStartIndex;
                }
            }

            // Validate the final calculated insertion position
            // Valid insertion positions are [0 .. str.Length]
            if (calculatedInsertionCharPos < 0 || calculatedInsertionCharPos > str.Length)
            {
                // Allow exception for insert into empty string at 0
                if (str.Length == 0 && calculatedInsertionCharPos == 0) { /* This is valid */ }
                else return ExcelError.ExcelErrorValue;
            }

            // String.Insert throws for positions outside 0 to Length; the catches turn that, or
            // any other failure, into #VALUE!.
            try
            {
                return str.Insert(calculatedInsertionCharPos, insTxt);
            }
            catch (ArgumentOutOfRangeException)
            {
                return ExcelError.ExcelErrorValue;
            }
            catch (Exception) // General catch for other string operation issues
            {
                return ExcelError.ExcelErrorValue;
            }
        }

        /// <summary>
        /// 提取两文本中相同字符串
        /// </summary>
        /// <param name="cell1">其中一个文本</param>
        /// <param name="cell2">其中一个文本</param>
        /// <param name="matchAll">True时输出所有相同内容，False时输出最长的子字符串,默认为False</param>
        /// <returns></returns>
        [ExcelFunction(Name = "FF.TextSame", Category = "表格工具-扩展函数", Description = "提取两文本中相同字符串")]
        public static object TextSame(
            [ExcelArgument(Description = "其中一个文本")] object cell1,
            [ExcelArgument(Description = "其中一个文本")] object cell2,
            [ExcelArgument(Description = "True时输出所有相同内容，False时输出最长的子字符串,默认为False")] bool matchAll = false)
        {
            // Missing or empty cells give an empty string rather than an error.
            if (DnaHelper.IsMissOrEmpty(cell1) || DnaHelper.IsMissOrEmpty(cell2))
            {
                return "";
            }
            string str1_s = DnaHelper.GetCellOrValueAsString(cell1);
            if (string.IsNullOrEmpty(str1_s)) return "";

            string str2_s = DnaHelper.GetCellOrValueAsString(cell2);
            if (string.IsNullOrEmpty(str2_s)) return "";

            int i = 0;
            int j = 0;
            string s = "";

            // Walks str1 in order. For each character it takes the first equal character still
            // left in str2 and removes it, so each character of str2 is used at most once and the
            // result follows str1's order. For example "aab" and "ab" give "ab".
            if (matchAll) // Matches all identical characters (not just the longest contiguous substring)
            {
                int sLen1 = str1_s.Length;
                for (i = 1; i <= sLen1; i++) // Iterate through str1_s with 1-based index 'i'
                {
                    int s2_current_len = str2_s.Length;
                    for (j = 1; j <= s2_current_len; j++) // Iterate through str2_s, which is shortened on each match
                    {
                        if (str1_s.Substring(i - 1, 1) == str2_s.Substring(j - 1, 1))
                        {
                            s += str1_s.Substring(i - 1, 1);
                            str2_s = str2_s.Remove(j - 1, 1); // Consume the matched character
                            break; // Move to next char of str1_s
                        }
                    }
                }
            }
            else // Matches only the longest contiguous identical substring
            {
                int maxLen = 0;
                int endPos1 = 0;
                // The table holds (len1 + 1) × (len2 + 1) integers. Row 0 and column 0 stay 0, so
                // C[x-1, y-1] is always defined.
                int[,] C = new int[str1_s.Length + 1, str2_s.Length + 1]; // LCS matrix, C[i,j] = len match ending at i-1, j-1 in 0-based str1, str2

                for (int x = 1; x <= str1_s.Length; x++)
                { // x=1 corresponds to str1_s[0]
                    for (int y = 1; y <= str2_s.Length; y++)
                    { // y=1 corresponds to str2_s[0]
                        if (str1_s[x - 1] == str2_s[y - 1])
                        { // Chars match
                            C[x, y] = C[x - 1, y - 1] + 1;
                            // Strict > keeps the first longest run found with x as the outer loop,
                            // which is the one ending earliest in str1. For "xabcy" and "zabcw",
                            // the run "abc" ends at x = 4 with length 3, so the result is
                            // Substring(1, 3).
                            if (C[x, y] > maxLen)
                            {
                                maxLen = C[x, y];
                                endPos1 = x; // Store 1-based index for end position
                            }
                        }
                        else
                        {
                            C[x, y] = 0; // Reset if chars don't match
                        }
                    }
                }
                // When no character is shared, maxLen stays 0 and the result is "".
                if (maxLen > 0)
                {
                    s = str1_s.Substring(endPos1 - maxLen, maxLen);
                }
            }
            return s;
        }


        /// <summary>
        /// 取出2个文本中从头开始的连续相同字符串
        /// </summary>
        /// <param name="v1">其中一个文本</param>
        /// <param name="v2">其中一个文本</param>
        /// <returns></returns>
        [ExcelFunction(Name = "FF.TextSameBegin", Description = "取出2个文本中从头开始的连续相同字符串", IsMacroType = true, Category = "表格工具-扩展函数")]
        public static object TextSameBegin(
            [ExcelArgument(Name = "选中一个单元格或输入文本1", Description = "取出最短字符串的其中一个文本", AllowReference = true)] object v1,
            [ExcelArgument(Name = "选中一个单元格或输入文本2", Description = "取出最短字符串的其中一个文本", AllowReference = true)] object v2)
        {
            if (DnaHelper.IsMissOrEmpty(v1) || DnaHelper.IsMissOrEmpty(v2))
            {
                return "";
            }
            string s1 = DnaHelper.GetCellOrValueAsString(v1);
            string s2 = DnaHelper.GetCellOrValueAsString(v2);

            if (string.IsNullOrEmpty(s1) || string.IsNullOrEmpty(s2)) return "";

            return GetSameText(s1, s2);
        }


        /// <summary>
        /// Returns the common prefix of both strings, stopping at the first differing character or
        /// at the shorter length. "abcX" and "abcY" give "abc", and "ab" with "abc" gives "ab".
        /// Characters are compared by exact char value.
        /// </summary>
        private static string GetSameText(string v1, string v2)
        {
            int len = Math.Min(v1.Length, v2.Length);
            int matchCount = 0;
            for (int i = 0; i < len; i++)
            {
                if (v1[i] == v2[i])
                {
                    matchCount++;
                }
                else
                {
                    break;
                }
            }
            return v1.Substring(0, matchCount);
        }

        /// <summary>
        /// 扩展的文本连接函数。
        /// </summary>
        /// <param name="range">要合并的单元格区域或数组。</param>
        /// <param name="delimiterArg">分隔符。默认为空字符串。</param>
        /// <param name="ignoreBlankArg">是否忽略空值。默认为 TRUE。</param>
        /// <param name="ignoreRepeatArg">是否忽略重复值。默认为 TRUE。</param>
        /// <param name="ignoreMergeArg">对合并单元格处理的提示，主要受IgnoreBlank影响。默认为 TRUE。</param>
        /// <param name="isByRowArg">TRUE 按行合并（默认），FALSE 按列合并。</param>
        /// <returns>合并后的字符串，或错误。</returns>
        [ExcelFunction(Name = "FF.TextJoin", Category = "表格工具-扩展函数", Description = "扩展的文本连接函数。")]
        public static object TextJoin(
            [ExcelArgument(Name = "Range", Description = "要合并的单元格区域或数组。")] object range,
            [ExcelArgument(Name = "Delimiter", Description = "分隔符。默认为空字符串。")] object delimiterArg,
            [ExcelArgument(Name = "IgnoreBlank", Description = "是否忽略空值。默认为 TRUE。")] object ignoreBlankArg,
            [ExcelArgument(Name = "IgnoreRepeat", Description = "是否忽略重复值。默认为 TRUE。")] object ignoreRepeatArg,
            [ExcelArgument(Name = "IgnoreMergeEffect", Description = "对合并单元格处理的提示，主要受IgnoreBlank影响。默认为 TRUE。")] object ignoreMergeArg,
            [ExcelArgument(Name = "IsByRow", Description = "TRUE 按行合并（默认），FALSE 按列合并。")] object isByRowArg)
        {
            // Missing or empty arguments fall back to these defaults: no delimiter, skip blanks,
            // skip repeats, and join row by row.
            string delimiter = GetOptionalString(delimiterArg, "");
            bool ignoreBlank = GetOptionalBoolean(ignoreBlankArg, true);
            bool ignoreRepeat = GetOptionalBoolean(ignoreRepeatArg, true);
            bool isByRow = GetOptionalBoolean(isByRowArg, true);

            object[,] valueArray;

            if (range is ExcelReference excelRef)
            {
                // A reference is turned into its values with xlCoerce. A range gives a 2D array, a
                // single cell gives a scalar that is wrapped into a 1x1 array, and an error is
                // returned as it is.
                object coercedRange = XlCall.Excel(XlCall.xlCoerce, excelRef);
                if (coercedRange is object[,] rangeArray)
                    valueArray = rangeArray;
                else if (coercedRange is ExcelError rangeErr)
                    return rangeErr;
                else // Single cell reference
                    valueArray = new object[,] { { coercedRange } };
            }
            else if (range is object[,] passedArray) // Directly passed array
            {
                valueArray = passedArray;
            }
            else if (range is ExcelError eParam)
            {
                return eParam;
            }
            else if (range is ExcelMissing || range is ExcelEmpty || range == null) // Missing or Empty
            {
                // A missing or empty range argument joins nothing and returns "".
                return "";
            }
            else // Single value passed directly
            {
                valueArray = new object[,] { { range } };
            }

            if (valueArray == null) return ExcelError.ExcelErrorValue;

            var resultList = new List<string>();
            var seenValues = new HashSet<string>(); // To handle IgnoreRepeat

            int numRows = valueArray.GetLength(0);
            int numCols = valueArray.GetLength(1);

            // By-row order reads each row left to right before the next; by-column order reads
            // each column top to bottom. The order decides the sequence of joined pieces and which
            // copy of a repeat is kept. For a 2x2 area a,b / c,d with delimiter ",", rows give
            // "a,b,c,d" and columns give "a,c,b,d".
            if (isByRow)
            {
                for (int i = 0; i < numRows; i++)
                {
                    for (int j = 0; j < numCols; j++)
                    {
                        object cellValue = valueArray[i, j];

                        // The first error cell met in the scan order stops the join and becomes
                        // the result.
                        if (cellValue is ExcelError cellError)
                        {
                            return cellError; // Propagate the error from the cell
                        }

                        // Blank cells become "", and numbers and booleans become their ToString
                        // text, so the number 1 and the text "1" count as the same value for
                        // IgnoreRepeat.
                        string valStr = ConvertCellValueToString_NoErrorHandling(cellValue);

                        if (ignoreBlank && string.IsNullOrEmpty(valStr))
                        {
                            continue;
                        }
                        // Repeats are compared as exact, case-sensitive strings, and only values
                        // that were kept are recorded. With IgnoreBlank off and IgnoreRepeat on,
                        // the first blank is kept and later blanks are dropped.
                        if (ignoreRepeat && seenValues.Contains(valStr))
                        {
                            continue;
                        }

                        resultList.Add(valStr);
                        if (ignoreRepeat)
                        {
                            seenValues.Add(valStr);
                        }
                    }
                }
            }
            else // By Column
            {
                for (int j = 0; j < numCols; j++)
                {
                    for (int i = 0; i < numRows; i++)
                    {
                        object cellValue = valueArray[i, j];

                        // Errors stop the column scan in the same way as the row scan.
                        if (cellValue is ExcelError cellError)
                        {
                            return cellError; // Propagate the error from the cell
                        }

                        string valStr = ConvertCellValueToString_NoErrorHandling(cellValue);

                        if (ignoreBlank && string.IsNullOrEmpty(valStr))
                        {
                            continue;
                        }
                        if (ignoreRepeat && seenValues.Contains(valStr))
                        {
                            continue;
                        }

                        resultList.Add(valStr);
                        if (ignoreRepeat)
                        {
                            seenValues.Add(valStr);
                        }
                    }
                }
            }

            string joinedString = string.Join(delimiter, resultList);
            // 32767 characters is Excel's limit for text in a cell, so a longer result is reported
            // as #VALUE!.
            if (joinedString.Length > 32767)
            {
                return ExcelError.ExcelErrorValue;
            }

            return joinedString;
        }

        #region TextJoin Helper Methods
        /// <summary>
        /// Reads an optional flag. Missing, empty or null give the default, and a bool is used as
        /// it is. A number is true when nonzero. Text is read by bool.TryParse, and anything it
        /// cannot read, such as "yes", also gives the default.
        /// </summary>
        private static bool GetOptionalBoolean(object arg, bool defaultValue)
        {
            if (arg is ExcelMissing || arg is ExcelEmpty || arg == null)
                return defaultValue;

            if (arg is bool bVal)
                return bVal;

            if (arg is double dVal)
                return (dVal != 0);

            if (bool.TryParse(arg.ToString(), out bool parsedBool))
                return parsedBool;

            return defaultValue;
        }

        /// <summary>
        /// Missing, empty or null give the default. Anything else, numbers included, uses its
        /// ToString text, so a delimiter of 0 becomes "0".
        /// </summary>
        private static string GetOptionalString(object arg, string defaultValue)
        {
            if (arg is ExcelMissing || arg is ExcelEmpty || arg == null)
                return defaultValue;
            return arg.ToString();
        }

        // Errors are handled by the caller before this is used.
        private static string ConvertCellValueToString_NoErrorHandling(object cellValue)
        {
            // Missing and empty cells become "", which makes them blanks for IgnoreBlank.
            if (cellValue is ExcelMissing || cellValue is ExcelEmpty || cellValue == null)
            {
                return "";
            }
            return cellValue.ToString();
        }
        #endregion


        /// <summary>
        /// 拆分字符串，并根据索引获取指定段落。
        /// </summary>
        /// <param name="textToSplitArg">要拆分的文本或单元格。</param>
        /// <param name="indexArg">段落索引 (1-based; -1表示最后一段)。</param>
        /// <param name="separator1">第一个分隔符 (必需)。</param>
        /// <param name="separator2Arg">可选分隔符2。</param>
        /// <param name="separator3Arg">可选分隔符3。</param>
        /// <param name="separator4Arg">可选分隔符4。</param>
        /// <param name="separator5Arg">可选分隔符5。</param>
        /// <returns>指定段落字符串或错误。</returns>
        [ExcelFunction(Name = "FF.TextSplit", Category = "表格工具-扩展函数", Description = "拆分字符串，并根据索引获取指定段落。")]
        public static object TextSplit(
            [ExcelArgument(Name = "TextToSplit", Description = "要拆分的文本或单元格。")] object textToSplitArg,
            [ExcelArgument(Name = "Index", AllowReference = false, Description = "段落索引 (1-based; -1表示最后一段)。")] object indexArg,
            [ExcelArgument(Name = "Separator1", AllowReference = false, Description = "第一个分隔符 (必需)。")] string separator1,
            [ExcelArgument(Name = "Separator2", AllowReference = false, Description = "可选分隔符2。")] object separator2Arg,
            [ExcelArgument(Name = "Separator3", AllowReference = false, Description = "可选分隔符3。")] object separator3Arg,
            [ExcelArgument(Name = "Separator4", AllowReference = false, Description = "可选分隔符4。")] object separator4Arg,
            [ExcelArgument(Name = "Separator5", AllowReference = false, Description = "可选分隔符5。")] object separator5Arg)
        {
            // A null conversion result is treated as empty text so the later checks can use it.
            string textToSplit = DnaHelper.GetCellOrValueAsString(textToSplitArg);
            if (textToSplit == null)
            {
                textToSplit = "";
            }

            // Reject missing and empty index
            if (indexArg is ExcelMissing || indexArg is ExcelEmpty || indexArg == null)
                return ExcelError.ExcelErrorNA;

            int si;
            // The index is read through its text. A whole number such as 2, given as a number or
            // as "2", parses. A value such as 2.5 or text like "two" does not parse and gives
            // #VALUE!, and so does 0.
            if (!int.TryParse(indexArg.ToString(), out si) || si == 0) // Must be a valid integer and not 0
            {
                return ExcelError.ExcelErrorValue;
            }

            if (string.IsNullOrEmpty(separator1))
                return ExcelError.ExcelErrorValue;

            string s2 = GetOptionalSeparator(separator2Arg);
            string s3 = GetOptionalSeparator(separator3Arg);
            string s4 = GetOptionalSeparator(separator4Arg);
            string s5 = GetOptionalSeparator(separator5Arg);

            // Empty text returns "" for any valid index, once the index and the first separator
            // have passed their checks.
            if (string.IsNullOrEmpty(textToSplit))
            {
                return ""; // Empty string input, splitting results in empty string for any valid index
            }

            List<string> currentPieces = PerformMultiLevelSplit(textToSplit, separator1, s2, s3, s4, s5);

            int actualIndex;
            if (si > 0)
            {
                actualIndex = si - 1; // Convert 1-based to 0-based
            }
            else // si < 0
            {
                // Negative indexes count from the last piece. With pieces a, b, c, -1 gives "c"
                // and -3 gives "a", while -4 or 4 give "".
                actualIndex = currentPieces.Count + si; // Convert Nth-to-last
            }

            if (actualIndex < 0 || actualIndex >= currentPieces.Count)
            {
                return ""; // Index out of bounds returns empty string, not N/A
            }

            // Empty pieces are kept by the split, so "a,,b" split on "," with index 2 returns "".
            return currentPieces[actualIndex];
        }

        /// <summary>
        /// Splits in stages: every piece produced by one separator is split again by the next,
        /// keeping the order of pieces and any empty ones. Separators passed as null are skipped.
        /// Because sp1 is applied first, it takes precedence where separators overlap. For example
        /// "1;2,3" with ";" and "," gives 1, 2, 3.
        /// </summary>
        private static List<string> PerformMultiLevelSplit(string str, string sp1, string sp2, string sp3, string sp4, string sp5)
        {
            var currentList = new List<string> { str ?? "" };
            var nextList = new List<string>();

            // Level 1 (Required)
            foreach (string item in currentList)
            {
                // StringSplitOptions.None keeps empty pieces, so the position of each piece in the
                // list matches its position in the text.
                nextList.AddRange(item.Split(new[] { sp1 }, StringSplitOptions.None));
            }
            currentList = nextList;

            if (sp2 != null)
            {
                nextList = new List<string>();
                foreach (string item in currentList)
                {
                    nextList.AddRange(item.Split(new[] { sp2 }, StringSplitOptions.None));
                }
                currentList = nextList;
            }

            if (sp3 != null)
            {
                nextList = new List<string>();
                foreach (string item in currentList)
                {
                    nextList.AddRange(item.Split(new[] { sp3 }, StringSplitOptions.None));
                }
                currentList = nextList;
            }

            if (sp4 != null)
            {
                nextList = new List<string>();
                foreach (string item in currentList)
                {
                    nextList.AddRange(item.Split(new[] { sp4 }, StringSplitOptions.None));
                }
                currentList = nextList;
            }

            if (sp5 != null)
            {
                nextList = new List<string>();
                foreach (string item in currentList)
                {
                    nextList.AddRange(item.Split(new[] { sp5 }, StringSplitOptions.None));
                }
                currentList = nextList;
            }

            return currentList;
        }

        /// <summary>
        /// Missing, empty or null arguments and empty text all map to null, which
        /// PerformMultiLevelSplit reads as no separator at that level.
        /// </summary>
        private static string GetOptionalSeparator(object arg)
        {
            if (arg is ExcelMissing || arg is ExcelEmpty || arg == null)
                return null;

            string s = arg.ToString();
            return string.IsNullOrEmpty(s) ? null : s;
        }
    }
}
