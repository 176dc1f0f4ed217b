using System;
using System.Globalization;

namespace VelnoMex
{ 

    internal static class NumericHelper
    {
        /// <summary>
        /// Indicates whether the value of the specified object is a number.
        /// </summary>
        /// <param name="expression">An object of any type.</param>
        public static bool IsNumeric(object expression)
        {
            if (expression == null)
                return false;

            double d;
            if (expression is string)
            {
                CultureInfo culture;

                // A leading "$" is parsed with en-US so the dollar sign is accepted as a currency
                // symbol; all other strings use the invariant culture.
                if (((string)expression).StartsWith("$"))
                    culture = new CultureInfo("en-US");
                else
                    culture = CultureInfo.InvariantCulture;

                if (double.TryParse((string)expression, NumberStyles.Any, culture, out d))
                    return true;
            }
            else
            {
                // Non-string values are parsed with the current culture.
                if (double.TryParse(expression.ToString(), out d))
                    return true;
            }

            // "True" and "False" also count as numbers, matching Val, which maps them to -1 and 0.
            if (bool.TryParse(expression.ToString(), out bool b))
                return true;

            return false;
        }

        /// <summary>
        /// Returns the numbers contained in a string.
        /// </summary>
        /// <param name="expression">A string expression from which the numbers are returned. </param>
        public static double Val(string expression)
        {
            if (expression == null)
                return 0;

            // Tries the longest prefix first and shortens one character at a time, so "12.5kg"
            // gives 12.5 and text with no leading number gives 0.
            for (int i = expression.Length; i > 0; i--)
            {
                if (double.TryParse(expression.Substring(0, i), out double d))
                    return d;
            }

            return 0;
        }

        /// <summary>
        /// Returns the numbers contained in a string.
        /// </summary>
        /// <param name="expression">Object expression from which numbers are returned. </param>
        public static double Val(object expression)
        {
            if (expression == null)
                return 0;

            if (double.TryParse(expression.ToString(), out double d1))
                return d1;

            if (bool.TryParse(expression.ToString(), out bool b))
                return b ? -1 : 0;
            
            // A date string yields only its day of the month, so "2020-03-15" gives 15.
            if (DateTime.TryParse(expression.ToString(), out DateTime d))
                return d.Day;

            return 0;
        }

        /// <summary>
        /// Returns the numbers contained in a character.
        /// </summary>
        /// <param name="expression">Character from which the number is returned. </param>
        public static int Val(char expression)
        {
            // Only a digit character gives its value; any other character gives 0.
            if (int.TryParse(expression.ToString(), out int i))
                return i;
            return 0;
        }
    }
}
