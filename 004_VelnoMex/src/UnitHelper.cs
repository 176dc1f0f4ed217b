using System;

namespace VelnoMex
{
    /// <summary>
    /// Pixels, points and column widths, with the screen DPI from DpiHelper (as 010's UnitHelper).
    /// </summary>
    internal static class UnitHelper
    {
        private static double factor = 0.75;
        private static bool isFactorInited = false;

        public static double Px2Pound(double x)
        {
            return x * GetPxPoundFactor();
        }

        /// <summary>Points to column width: pixels over 8 plus 5 above 9 points, else over 13.</summary>
        public static double Pound2ColumnWidth(double x)
        {
            return Math.Round(Math.Round(x / GetPxPoundFactor() - (x > 9 ? 5 : 0), 0) / (x > 9 ? 8 : 13), 2);
        }

        /// <summary>Points per pixel, 72 / DPI; 0.75 when the DPI cannot be read.</summary>
        private static double GetPxPoundFactor()
        {
            if (isFactorInited) return factor;
            try
            {
                factor = 72.0 / DpiHelper.DpiX;
                isFactorInited = true;
            }
            catch (Exception)
            {
                factor = 0.75;
            }
            return factor;
        }
    }
}
