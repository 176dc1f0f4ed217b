using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using VelnoMex.Component;

namespace VelnoMex.AI.Toolkit
{
    /// <summary>
    /// What the AI text forms share: the sign-in header, the selection's values and where they stand,
    /// splitting a request into parts, and the preview grid.
    /// </summary>
    public static class AiFuncHelper
    {
        public static string GetUserCert() => UserCertHelper.GetLocalUserCert();

        /// <summary>
        /// Each distinct non-empty text of the selected cells, with the (row, col) of every cell in
        /// rectData that holds it, in reading order.
        /// </summary>
        public static Dictionary<string, List<(int row, int col)>> BuildValueLocationMap(MultiAreaDatar mdr)
        {
            var map = new Dictionary<string, List<(int row, int col)>>();
            if (mdr?.rectData == null) return map;
            var data = (object[,])mdr.rectData;
            for (int row = 1; row <= mdr.rows; row++)
            {
                for (int col = 1; col <= mdr.cols; col++)
                {
                    if (!mdr.IsInSelection(row, col)) continue;
                    string text = Convert.ToString(data[row, col]);
                    if (string.IsNullOrWhiteSpace(text)) continue;
                    if (!map.TryGetValue(text, out var locs))
                        map[text] = locs = new List<(int row, int col)>();
                    locs.Add((row, col));
                }
            }
            return map;
        }

        /// <summary>The selected cells' non-empty texts added to list in reading order.</summary>
        public static void WriteMdrDataIntoList(MultiAreaDatar mdr, List<string> list)
        {
            list.AddRange(BuildValueLocationMap(mdr).SelectMany(kv => kv.Value.Select(loc => (loc, kv.Key))).OrderBy(x => x.loc.Item1).ThenBy(x => x.loc.Item2).Select(x => x.Key));
        }

        /// <summary>list cut into at most parts consecutive pieces of near-equal size.</summary>
        public static List<List<T>> SplitListIntoParts<T>(List<T> list, int parts)
        {
            var result = new List<List<T>>();
            if (list == null || list.Count == 0) return result;
            parts = Math.Max(1, Math.Min(parts, list.Count));
            int size = list.Count / parts, extra = list.Count % parts, start = 0;
            for (int i = 0; i < parts; i++)
            {
                int n = size + (i < extra ? 1 : 0);
                result.Add(list.GetRange(start, n));
                start += n;
            }
            return result;
        }

        public static void ShowTipInDataGridView(DataGridView dgv, string tip)
        {
            dgv.UIInvoke(() =>
            {
                dgv.Rows.Clear();
                dgv.Columns.Clear();
                dgv.Columns.Add("tip", "");
                dgv.Columns[0].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                dgv.Rows.Add(tip);
            }, false);
        }

        private static readonly Dictionary<string, int[]> ColumnWidths = new Dictionary<string, int[]>();

        /// <summary>Column widths the user sets are kept for the grid's form and restored when the grid is refilled.</summary>
        public static void EnableColumnWidthPersistence(DataGridView dgv)
        {
            string Key() => (dgv.FindForm()?.Name ?? "") + "." + dgv.Name;
            dgv.ColumnWidthChanged += (s, e) =>
            {
                if (!ColumnWidths.TryGetValue(Key(), out var w) || w.Length < dgv.Columns.Count)
                {
                    Array.Resize(ref w, Math.Max(dgv.Columns.Count, w?.Length ?? 0));
                    ColumnWidths[Key()] = w;
                }
                w[e.Column.Index] = e.Column.Width;
            };
            dgv.ColumnAdded += (s, e) =>
            {
                if (ColumnWidths.TryGetValue(Key(), out var w) && e.Column.Index < w.Length && w[e.Column.Index] > 0)
                    e.Column.Width = w[e.Column.Index];
            };
        }

        /// <summary>The merged selection in the grid, one grid cell per cell of rectData, headed by the sheet's column letters.</summary>
        public static void WriteMdrToDataGridView(DataGridView dgv, MultiAreaDatar mdr)
        {
            dgv.UIInvoke(() =>
            {
                dgv.Rows.Clear();
                dgv.Columns.Clear();
                if (mdr?.rectData == null) return;
                var data = (object[,])mdr.rectData;
                int firstCol = mdr.rectRange != null ? Convert.ToInt32(mdr.rectRange.Column) : 1;
                for (int col = 1; col <= mdr.cols; col++)
                    dgv.Columns.Add("c" + col, ColumnLetter(firstCol + col - 1));
                for (int row = 1; row <= mdr.rows; row++)
                {
                    var values = new object[mdr.cols];
                    for (int col = 1; col <= mdr.cols; col++)
                        values[col - 1] = data[row, col];
                    dgv.Rows.Add(values);
                }
            }, false);
        }

        public static void Write2DListToDataGridView(DataGridView dgv, List<List<string>> table)
        {
            dgv.UIInvoke(() =>
            {
                dgv.Rows.Clear();
                dgv.Columns.Clear();
                if (table == null) return;
                int cols = table.Count == 0 ? 0 : table.Max(r => r?.Count ?? 0);
                for (int col = 1; col <= cols; col++)
                    dgv.Columns.Add("c" + col, col.ToString());
                foreach (var row in table)
                {
                    var values = new object[cols];
                    for (int col = 0; col < (row?.Count ?? 0); col++)
                        values[col] = row[col];
                    dgv.Rows.Add(values);
                }
            }, false);
        }

        /// <summary>The sample picture or the preview grid, whichever is asked for, fills the preview box.</summary>
        public static void ShowPicOrDgv(bool showPicture, Control pictureBox, DataGridView dgv, Control previewGroupBox)
        {
            pictureBox.Visible = showPicture;
            dgv.Visible = !showPicture;
            (showPicture ? (Control)pictureBox : dgv).BringToFront();
        }

        private static string ColumnLetter(int col)
        {
            string s = "";
            for (; col > 0; col = (col - 1) / 26)
                s = (char)('A' + (col - 1) % 26) + s;
            return s;
        }
    }
}
