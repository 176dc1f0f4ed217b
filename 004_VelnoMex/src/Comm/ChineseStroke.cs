namespace VelnoMex.UDF.Comm
{
    /// <summary>Stroke counts of Chinese text, from the stroke-count library.</summary>
    public static class ChineseStroke
    {
        /// <summary>The total strokes of the Chinese characters in text; other characters count nothing.</summary>
        public static int GetStrokeCount(string text)
        {
            int total = 0;
            foreach (char c in text ?? "")
            {
                int n = HanziStroke.StrokeTable.GetStrokes(c);
                if (n > 0) total += n;
            }
            return total;
        }
    }
}
