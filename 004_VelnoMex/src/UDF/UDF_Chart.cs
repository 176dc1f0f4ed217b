/*
 * Builds 360-column tables for degree-by-degree charts from a worksheet area, and returns one row
 * of the table. Each public method first reads the referenced area and requires at least two rows
 * and two columns. Row 0 of the table holds the degrees 1 to 360. Each later row holds a value for
 * the degrees in its slice and 0 for the rest. AssistSR gives each data row one slice, sized
 * equally or by that row's share of the last column. AssistMR gives each data column an equal
 * slice and fills it with the running total down that column. Both methods pass the finished table
 * to GetRow.
 */
using System;
using ExcelDna.Integration;
using VelnoMex.UDF.Comm;
using Microsoft.Office.Interop.Excel;

namespace VelnoMex.UDF
{
    public class UDF_Chart
    {
        public object AssistSR(object area, int type, int index=0)
        {
            ExcelReference referenceArea = area as ExcelReference;
            if (referenceArea == null)
                return ExcelError.ExcelErrorNA;

            Range sArea = DnaHelper.ReferenceToRange(referenceArea);
            if (sArea == null)
                return ExcelError.ExcelErrorNA;

            
            object areaValue = referenceArea.GetValue();
            object[,] valueArray = null;

            if (areaValue is object[,] arr)
            {
                valueArray = arr;
            }

            long columns = sArea.Columns.Count;
            long rows = sArea.Rows.Count;

            if (columns < 2 || rows < 2)
                return ExcelError.ExcelErrorNA;

            // index counts result rows from 0, and 0 is the degree row; an index greater than the
            // row count returns a one-element int array instead.
            if(index>rows)
            {
                return new int[1];
            }

            double total = 0;
            double[] angles = new double[rows];
            double percent = 0;
            int i = 0, j=0;

            // angles[k] is the cumulative end angle of data row k, and angles[0] stays 0 so the
            // first slice starts at 0; with type 1 and 5 rows, total is 4 and the ends are 90,
            // 180, 270 and 360.
            if(type ==1)
            {
                total = rows-1;
                for (i = 1; i <= total; i++)
                {
                    percent = i / total;
                    angles[i] = percent * 360;
                }
            }
            else
            {
                // Otherwise each slice follows its row's share of the last column, so every value
                // there below the first row must parse as a number: values 1, 1 and 2 sum to 4 and
                // give ends 90, 180 and 360.
                for (i = 1; i < rows; i++)
                {
                    total += double.Parse(Convert.ToString(valueArray[i, columns - 1]));
                }
                for (i = 1; i < rows; i++)
                {
                    percent += double.Parse(Convert.ToString(valueArray[i, columns - 1]))  / total;
                    angles[i] = percent * 360;
                }
            }

            object[,] result = new object[rows, 360];

            // For i of 2 or more, result row i-1 takes the second-column value of area row i for
            // each degree j in (angles[i-2], angles[i-1]] and 0 elsewhere; with ends 90 and 180,
            // the second data row fills degrees 91 to 180.
            for (i = 1; i <= rows; i++)
            {
                for (j = 1; j <= 360; j++)
                {
                    if (i == 1)
                    {
                        result[i - 1, j - 1] = j;
                    }
                    else
                    {
                        if (j > angles[i - 2] && j <= angles[i - 1]) 
                        {
                            result[i - 1, j - 1] = double.Parse(Convert.ToString(valueArray[i - 1, 1]));
                        }
                        else
                        {
                            result[i - 1, j - 1] = 0;
                        }
                    }
                }
            }

            return GetRow(result,index);

        }

        public object AssistMR(object area, int index = 0)
        {
            ExcelReference referenceArea = area as ExcelReference;
            if (referenceArea == null)
                return ExcelError.ExcelErrorNA;

            Range sArea = DnaHelper.ReferenceToRange(referenceArea);
            if (sArea == null)
                return ExcelError.ExcelErrorNA;


            object areaValue = referenceArea.GetValue();
            object[,] valueArray = null;

            if (areaValue is object[,] arr)
            {
                valueArray = arr;
            }

            long columns = sArea.Columns.Count;
            long rows = sArea.Rows.Count;

            if (columns < 2 || rows < 2)
                return ExcelError.ExcelErrorNA;

            if (index > rows)
            {
                return new int[1];
            }

            int r = 0;
            int i = 0; 
            int j = 0;

            // runningSums[i, c] is the sum of column c from the second row down to row i; row 0
            // and column 0 stay 0, so the first row and the first column never enter a total.
            // Column values 2, 3 and 5 give 2, 5 and 10.
            double[,] runningSums = new double[rows, columns];

            for (i = 2; i <= rows; i++)
            {
                for (j = 2; j <= columns; j++)
                {
                    if (i == 2)
                    {
                        runningSums[i - 1,j-1] = double.Parse(Convert.ToString(valueArray[i - 1, j - 1]));
                    }
                    else
                    {
                        runningSums[i - 1, j-1] = runningSums[i - 2 , j -1] + double.Parse(Convert.ToString(valueArray[i - 1, j - 1]));
                    }
                    
                }
            }


            object[,] result = new object[rows, 360];
            // With 4 columns, angle is 120, so r = RoundUp(j / 120) is 0 at j = 0, 1 for j from 1
            // to 120, 2 for j from 121 to 240, and 3 above that.
            double angle = 360.0 / (columns - 1);
            int end = 0;


            for (i = 0; i < rows ; i++)
            {
                for (j = 0; j <= 359; j++)
                {
                    if (i == 0)
                    {
                        result[i, j] = j + 1;
                    }
                    else
                    {
                        r = (int)GLB.XlApp.WorksheetFunction.RoundUp((j / angle), 0);

                        // end remembers the slice of the previous degree, so the first degree of
                        // each new slice is written as 0, which leaves a zero gap between slices.
                        // end is not reset between rows, and j = 0 reads column 0 of runningSums,
                        // which is 0.
                        if (r != end)
                        {
                            result[ i, j] = 0;
                            end = r;
                        }
                        else
                        {
                            result[ i, j] = runningSums[ i, r ];
                        }

                    }
                }
            }

            return GetRow(result,index);

        }

        /// <summary>
        /// Copies row rowIndex of the 2D array into a new 1D array of the same width; a rowIndex
        /// outside the array throws IndexOutOfRangeException.
        /// </summary>
        public static T[] GetRow<T>(T[,] array, int rowIndex)
        {
            int cols = array.GetLength(1);
            T[] row = new T[cols];
            for (int j = 0; j < cols; j++)
            {
                row[j] = array[rowIndex, j];
            }
            return row;
        }



    }
}
