// Stand-in for a stroke-count library: the total strokes of some common characters; others are unknown (-1).
namespace HanziStroke
{
    public static class StrokeTable
    {
        const string Data = "一1 乙1 二2 十2 人2 八2 九2 七2 入2 三3 大3 小3 山3 口3 上3 下3 千3 万3 子3 女3 中4 王4 日4 月4 木4 水4 火4 " +
            "文4 天4 元4 五4 六4 方4 心4 手4 四5 生5 田5 白5 目5 石5 东5 北5 民5 汉5 字6 年6 西6 百6 先6 好6 竹6 米6 " +
            "我7 李7 你7 张7 学8 国8 京8 金8 林8 周8 刘6 杨7 陈7 南9 美9 音9 语9 拼9 星9 海10 格10 黄11 赵9 吴7 表8 画8 龙5";

        /// <summary>The number of strokes of c, or -1 when the table does not hold it.</summary>
        public static int GetStrokes(char c)
        {
            int i = Data.IndexOf(c);
            if (i < 0) return -1;
            int j = Data.IndexOf(' ', i);
            return int.Parse(j < 0 ? Data.Substring(i + 1) : Data.Substring(i + 1, j - i - 1));
        }
    }
}
