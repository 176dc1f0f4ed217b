/*
 * Shows merged extraction results in a grid, colours the cells that a caller-supplied check
 * reports as differing, and reports clicks on grid cells as one-based row and column numbers.
 * Construction only stores the controls. Initialize must be called once to hook the grid's click
 * event, and Dispose unhooks it. RenderPreview fills the grid and then restyles every cell, while
 * ToggleDisplay switches between the picture and the grid. Styling, toggling and clearing run
 * through UIInvoke, which marshals onto the parent form's thread and silently skips the work once
 * the form is gone.
 */
using VelnoMex.AI.Toolkit;
using VelnoMex.Component;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace VelnoMex.AITool.Comm.AIServices
{
    /// <summary>
    /// 预览渲染器，负责表格和图片预览渲染
    /// </summary>
    public class DgvRenderer
    {
        private DataGridView _dgv;
        private Control _pictureBox;
        private GroupBox _previewGroupBox;
        private Form _parentForm;

        /// <summary>
        /// Raised for every click on a non-header cell, highlighted or not, with one-based row and
        /// column. Subscribers decide whether the cell really has differences.
        /// </summary>
        public event Action<int, int> DifferenceCellClicked;

        // 颜色配置
        private readonly Color _differenceBackColor = Color.LightCoral;
        private readonly Color _differenceSelectionBackColor = Color.IndianRed;
        private readonly Color _normalBackColor = Color.White;
        private readonly Color _normalSelectionBackColor = SystemColors.Highlight;
        private readonly string _differenceToolTip = "此单元格存在多个提取结果，点击查看并选择";

        public DgvRenderer(DataGridView dgv, Control pictureBox, GroupBox previewGroupBox, Form parentForm)
        {
            _dgv = dgv ?? throw new ArgumentNullException(nameof(dgv));
            _pictureBox = pictureBox ?? throw new ArgumentNullException(nameof(pictureBox));
            _previewGroupBox = previewGroupBox ?? throw new ArgumentNullException(nameof(previewGroupBox));
            _parentForm = parentForm ?? throw new ArgumentNullException(nameof(parentForm));
        }

        /// <summary>
        /// 初始化绑定事件
        /// </summary>
        public void Initialize()
        {
            _dgv.CellClick += OnDgvCellClick;
        }

        /// <summary>
        /// Filling the grid comes first so that the highlight pass sees the rows and columns it
        /// must restyle. A null checker is rejected only after the grid has already been filled.
        /// </summary>
        public void RenderPreview(MultiAreaDatar mergedData, Func<int, int, bool> differenceChecker)
        {
            if (mergedData == null)
                throw new ArgumentNullException(nameof(mergedData));

            AiFuncHelper.WriteMdrToDataGridView(_dgv, mergedData);
            HighlightDifferences(differenceChecker);
        }

        public void ToggleDisplay(bool showPicture)
        {
            UIInvoke(() => AiFuncHelper.ShowPicOrDgv(showPicture, _pictureBox, _dgv, _previewGroupBox));
        }

        private void HighlightDifferences(Func<int, int, bool> differenceChecker)
        {
            if (differenceChecker == null)
                throw new ArgumentNullException(nameof(differenceChecker));

            UIInvoke(() =>
            {
                // Every cell gets one of the two styles, so cells marked in an earlier render are
                // reset when they no longer differ.
                foreach (DataGridViewRow row in _dgv.Rows)
                {
                    foreach (DataGridViewCell cell in row.Cells)
                    {
                        // 直接使用行列索引，避免字符串解析
                        int rowIndex = row.Index + 1;      // 从1开始
                        int colIndex = cell.ColumnIndex + 1; // 从1开始

                        if (differenceChecker(rowIndex, colIndex))
                        {
                            ApplyDifferenceStyle(cell);
                        }
                        else
                        {
                            ApplyNormalStyle(cell);
                        }
                    }
                }
            });
        }

        private void ApplyDifferenceStyle(DataGridViewCell cell)
        {
            cell.Style.BackColor = _differenceBackColor;
            cell.Style.SelectionBackColor = _differenceSelectionBackColor;
            cell.ToolTipText = _differenceToolTip;
        }

        private void ApplyNormalStyle(DataGridViewCell cell)
        {
            cell.Style.BackColor = _normalBackColor;
            cell.Style.SelectionBackColor = _normalSelectionBackColor;
            cell.ToolTipText = "";
        }

        private void OnDgvCellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Header clicks arrive with index -1 and are ignored.
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;

            int rowIndex = e.RowIndex + 1;        // 从1开始
            int columnIndex = e.ColumnIndex + 1;  // 从1开始
            DifferenceCellClicked?.Invoke(rowIndex, columnIndex);
        }

        private void UIInvoke(Action action)
        {
            // When the form is disposed or disposing, the action is dropped without running, so
            // callers get neither an error nor an update.
            if (_parentForm != null && !_parentForm.IsDisposed && !_parentForm.Disposing)
            {
                // Off the UI thread the action runs synchronously through Invoke, and the caller
                // waits until it finishes.
                if (_parentForm.InvokeRequired)
                {
                    try
                    {
                        _parentForm.Invoke(action);
                    }
                    catch (ObjectDisposedException)
                    {
                        // Form被释放，忽略
                    }
                    catch (InvalidOperationException)
                    {
                        // 窗口句柄尚未创建，忽略
                    }
                }
                else
                {
                    action();
                }
            }
        }

        public void Clear()
        {
            UIInvoke(() =>
            {
                _dgv.Rows.Clear();
                _dgv.Columns.Clear();
            });
        }

        public void Dispose()
        {
            if (_dgv != null)
            {
                _dgv.CellClick -= OnDgvCellClick;
            }
        }
    }
}
