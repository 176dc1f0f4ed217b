// Stand-in for jpinyin.net's PinyinHelper: initials through the GB2312 order of the level-1 characters (sorted by
// pinyin), full pinyin from a small table of common characters; other characters pass through unchanged.
using System.Collections.Generic;
using System.Text;

namespace jpinyin.net
{
    public enum PinyinFormat { WITH_TONE_MARK = 0, WITHOUT_TONE = 1, WITH_TONE_NUMBER = 2 }

    public static class PinyinHelper
    {
        static Dictionary<char, string> table;

        // Pinyin with tone number of some common characters.
        const string Data = "中zhong1 国guo2 人ren2 民min2 大da4 小xiao3 学xue2 生sheng1 文wen2 字zi4 汉han4 语yu3 拼pin1 音yin1 " +
            "北bei3 京jing1 上shang4 海hai3 天tian1 地di4 一yi1 二er4 三san1 四si4 五wu3 六liu4 七qi1 八ba1 九jiu3 十shi2 " +
            "百bai3 千qian1 万wan4 元yuan2 年nian2 月yue4 日ri4 水shui3 火huo3 山shan1 木mu4 金jin1 你ni3 好hao3 我wo3 们men5 " +
            "张zhang1 王wang2 李li3 刘liu2 陈chen2 杨yang2 黄huang2 赵zhao4 周zhou1 吴wu2 东dong1 西xi1 南nan2 表biao3 格ge2";

        public static void InitPinyinResource()
        {
            if (table != null) return;
            var t = new Dictionary<char, string>();
            foreach (string e in Data.Split(' ')) if (e.Length > 1) t[e[0]] = e.Substring(1);
            table = t;
        }

        /// <summary>The first letter of each character's pinyin; characters that are not Chinese stay.</summary>
        public static string getShortPinyin(string str)
        {
            InitPinyinResource();
            var sb = new StringBuilder();
            foreach (char c in str)
            {
                if (table.TryGetValue(c, out string py)) { sb.Append(py[0]); continue; }
                char i = Gb2312Initial(c);
                sb.Append(i == '\0' ? c : i);
            }
            return sb.ToString();
        }

        /// <summary>The pinyin of each character, joined by separator; characters without pinyin stay.</summary>
        public static string convertToPinyinString(string str, string separator, PinyinFormat format)
        {
            InitPinyinResource();
            var parts = new List<string>();
            foreach (char c in str)
                parts.Add(table.TryGetValue(c, out string py) ? Format(py, format) : c.ToString());
            return string.Join(separator ?? "", parts);
        }

        static string Format(string py, PinyinFormat format)
        {
            if (format == PinyinFormat.WITH_TONE_NUMBER) return py;
            string s = py.Substring(0, py.Length - 1);
            int tone = py[py.Length - 1] - '0';
            if (format == PinyinFormat.WITHOUT_TONE || tone < 1 || tone > 4) return s;
            int at = s.IndexOf('a');
            if (at < 0) at = s.IndexOf('e');
            if (at < 0) at = s.IndexOf("ou") >= 0 ? s.IndexOf('o') : s.LastIndexOfAny("iouv".ToCharArray());
            const string vowels = "aeiouv", marks = "āáǎàēéěèīíǐìōóǒòūúǔùǖǘǚǜ";
            return s.Substring(0, at) + marks[vowels.IndexOf(s[at]) * 4 + tone - 1] + s.Substring(at + 1);
        }

        // GB2312 codes where each initial letter starts (level-1 characters are ordered by pinyin).
        static readonly int[] starts = { 0xB0A1, 0xB0C5, 0xB2C1, 0xB4EE, 0xB6EA, 0xB7A2, 0xB8C1, 0xB9FE, 0xBBF7, 0xBFA6, 0xC0AC, 0xC2E8, 0xC4C3, 0xC5B6, 0xC5BE, 0xC6DA, 0xC8BB, 0xC8F6, 0xCBFA, 0xCDDA, 0xCEF4, 0xD1B9, 0xD4D1, 0xD7FA };
        const string letters = "abcdefghjklmnopqrstwxyz";

        static char Gb2312Initial(char c)
        {
            if (c < 0x4E00 || c > 0x9FA5) return '\0';
            byte[] b;
            try { b = Encoding.GetEncoding(936).GetBytes(c.ToString()); } catch { return '\0'; }
            if (b.Length != 2) return '\0';
            int code = b[0] * 256 + b[1];
            if (code < starts[0] || code >= starts[starts.Length - 1]) return '\0';
            for (int i = letters.Length - 1; i >= 0; i--) if (code >= starts[i]) return letters[i];
            return '\0';
        }
    }
}
