/*
 * Keeps an ordered list of rows, each a range box with a reference button and a remove button, and
 * lays them out top to bottom with the add button under the last row. Every add or remove goes
 * through Relayout, which moves all rows into place, rebuilds the 1-based RangeTextboxes map from
 * the current order, resizes the control and raises RangeCountChanged. A row's index is its
 * current position, so after row 2 of 3 is removed the old row 3 becomes index 2.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using VelnoMex.Component;

namespace VelnoMex.AITool.Controls
{
    /// <summary>
    /// A growing list of range boxes, the parameter cells of a formula guide: "+" adds a row, each row's
    /// "×" removes it and its "引用" button asks the form to insert a reference to it ({index}).
    /// Each row is 36 px high; the control grows with its rows.
    /// </summary>
    public class RangeListControl : UserControl
    {
        public class RangeTextboxEventArgs : EventArgs
        {
            public int Index { get; }
            public Textbox_rng Textbox { get; }
            public RangeTextboxEventArgs(int index, Textbox_rng textbox) { Index = index; Textbox = textbox; }
        }

        private const int RowHeight = 36;
        private readonly Button _btnAdd = new Button { Text = "+", Size = new Size(28, 26) };
        /// <summary>
        /// Rows are value tuples; removal finds a row by comparing its three control references,
        /// and the list order alone gives each row its index.
        /// </summary>
        private readonly List<(Textbox_rng box, Button refer, Button remove)> _rows = new List<(Textbox_rng, Button, Button)>();
        private bool _referenceButtonsVisible = true;

        /// <summary>The range boxes by their 1-based index.</summary>
        [Browsable(false)]
        public Dictionary<int, Textbox_rng> RangeTextboxes { get; } = new Dictionary<int, Textbox_rng>();

        public event EventHandler RangeCountChanged;
        public event EventHandler<RangeTextboxEventArgs> ContextMenuAddRequested;

        public RangeListControl()
        {
            Size = new Size(330, RowHeight);
            _btnAdd.Click += (s, e) => AddRange();
            Controls.Add(_btnAdd);
            Relayout();
        }

        public bool ReferenceButtonsVisible
        {
            get => _referenceButtonsVisible;
            set { _referenceButtonsVisible = value; foreach (var r in _rows) r.refer.Visible = value; }
        }

        public Textbox_rng AddRange()
        {
            var box = new Textbox_rng { Width = 220 };
            var refer = new Button { Text = "引用", Size = new Size(44, 26), Visible = _referenceButtonsVisible };
            var remove = new Button { Text = "×", Size = new Size(28, 26) };
            var row = (box, refer, remove);
            // The index is looked up when the button is clicked, not when the row is made, so it
            // follows the renumbering after earlier rows are removed.
            refer.Click += (s, e) => ContextMenuAddRequested?.Invoke(this, new RangeTextboxEventArgs(_rows.IndexOf(row) + 1, box));
            remove.Click += (s, e) => RemoveRange(row);
            _rows.Add(row);
            Controls.AddRange(new Control[] { box, refer, remove });
            Relayout();
            return box;
        }

        private void RemoveRange((Textbox_rng box, Button refer, Button remove) row)
        {
            _rows.Remove(row);
            foreach (Control c in new Control[] { row.box, row.refer, row.remove }) { Controls.Remove(c); c.Dispose(); }
            Relayout();
        }

        private void Relayout()
        {
            RangeTextboxes.Clear();
            for (int i = 0; i < _rows.Count; i++)
            {
                // With three rows the tops are 4, 40 and 76, the add button sits at 112 and Height
                // becomes 4 × 36 = 144; with no rows the add button is at 4 and Height is 36.
                int top = i * RowHeight + 4;
                _rows[i].box.Location = new Point(0, top);
                _rows[i].refer.Location = new Point(224, top);
                _rows[i].remove.Location = new Point(270, top);
                RangeTextboxes[i + 1] = _rows[i].box;
            }
            _btnAdd.Location = new Point(0, _rows.Count * RowHeight + 4);
            Height = (_rows.Count + 1) * RowHeight;
            // Raised on every relayout, including the one in the constructor, which runs before
            // any handler can be attached.
            RangeCountChanged?.Invoke(this, EventArgs.Empty);
        }
    }
}
