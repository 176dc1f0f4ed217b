/*
 * Shows preview data in a DataGridView. A delegate supplied by the caller fills the grid from a
 * data object, and a row/column predicate then colors the cells that differ. Clicks on data cells
 * are passed on through DifferenceCellClicked as zero-based (row, column). Every grid change goes
 * through UIInvoke, which runs it on the parent form's thread and drops it once the form is
 * disposed. Initialize attaches the click handler and Dispose detaches it. The class implements no
 * interface, so Dispose runs only when called explicitly.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using VelnoMex.AI.Toolkit;

namespace VelnoMex.AITool.Comm.AIServices
{
    /// <summary>
    /// 泛型DataGridView渲染助手
    /// </summary>
    /// <typeparam name="TData">数据类型</typeparam>
    public class DgvRendererGeneric<TData> where TData : class
    {
        private DataGridView _dgv;
        private PictureBox _pictureBox;
        private GroupBox _previewGroupBox;
        private Form _parentForm;
        /// <summary>
        /// Builds rows and columns from one TData value, always on the UI thread through UIInvoke.
        /// </summary>
        private readonly Action<DataGridView, TData> _dataRenderer;

        // 重新利用现有的事件参数类型（暂时保持兼容性）
        public event Action<int, int> DifferenceCellClicked;

        // 样式常量
        private readonly Color _differenceBackColor = Color.LightCoral;
        /// <summary>
        /// Difference cells keep a red tint while selected, so the marking stays visible on the
        /// current cell.
        /// </summary>
        private readonly Color _differenceSelectionBackColor = Color.IndianRed;
        private readonly Color _normalBackColor = Color.White;
        private readonly Color _normalSelectionBackColor = SystemColors.Highlight;
        private readonly string _differenceToolTip = "此单元格存在多个结果，点击查看并选择";

        /// <summary>
        /// All five arguments are required, and any null throws ArgumentNullException, so no field
        /// is null after construction.
        /// </summary>
        public DgvRendererGeneric(DataGridView dgv, PictureBox pictureBox,
                                GroupBox previewGroupBox, Form parentForm,
                                Action<DataGridView, TData> dataRenderer)
        {
            _dgv = dgv ?? throw new ArgumentNullException(nameof(dgv));
            _pictureBox = pictureBox ?? throw new ArgumentNullException(nameof(pictureBox));
            _previewGroupBox = previewGroupBox ?? throw new ArgumentNullException(nameof(previewGroupBox));
            _parentForm = parentForm ?? throw new ArgumentNullException(nameof(parentForm));
            _dataRenderer = dataRenderer ?? throw new ArgumentNullException(nameof(dataRenderer));
        }

        /// <summary>
        /// 初始化事件处理
        /// </summary>
        public void Initialize()
        {
            // Each call adds another subscription, so calling Initialize twice makes every click
            // raise DifferenceCellClicked twice.
            _dgv.CellClick += OnDgvCellClick;
        }

        /// <summary>
        /// 高亮显示差异单元格（保持原有实现）
        /// </summary>
        private void HighlightDifferences(Func<int, int, bool> differenceChecker)
        {
            if (differenceChecker == null) throw new ArgumentNullException(nameof(differenceChecker));

            // The whole pass runs in one UI call. Each cell gets either the difference style or
            // the normal style, so marks left from an earlier render are cleared.
            UIInvoke(() =>
            {
                foreach (DataGridViewRow row in _dgv.Rows)
                {
                    foreach (DataGridViewCell cell in row.Cells)
                    {
                        int rowIndex = row.Index;
                        int colIndex = cell.ColumnIndex;

                        // The checker receives zero-based grid indexes, the same ones
                        // OnDgvCellClick reports, so one predicate can serve both.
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
            // The empty tooltip removes the difference hint from cells that no longer differ.
            cell.ToolTipText = "";
        }

        /// <summary>
        /// 单元格点击事件处理
        /// </summary>
        private void OnDgvCellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Clicking a header gives -1 for the row or column, and such clicks raise no event.
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            int rowIndex = e.RowIndex;
            int colIndex = e.ColumnIndex;
            DifferenceCellClicked?.Invoke(rowIndex, colIndex);
        }

        /// <summary>
        /// UI线程安全调用
        /// </summary>
        private void UIInvoke(Action action)
        {
            // Once the form is disposed or being disposed, the action is dropped without running
            // and without an error.
            if (_parentForm == null || _parentForm.IsDisposed || _parentForm.Disposing)
                return;

            if (_parentForm.InvokeRequired)
            {
                try
                {
                    // Invoke blocks until the action has finished on the UI thread. If the form is
                    // disposed between the check above and this call, the resulting exception is
                    // swallowed and the action does not run.
                    _parentForm.Invoke(action);
                }
                catch (ObjectDisposedException)
                {
                    // 窗体已被释放，忽略异常
                }
                catch (InvalidOperationException)
                {
                    // 窗体已被释放，忽略异常
                }
            }
            else
            {
                // The caller is already on the UI thread, so the action runs at once and
                // synchronously.
                action();
            }
        }

        /// <summary>
        /// 渲染预览内容（核心改进：接受泛型数据）
        /// </summary>
        public void RenderPreview(TData mergedData, Func<int, int, bool> differenceChecker)
        {
            // Null data throws before any UI work. A null checker throws only later, from
            // HighlightDifferences, after the grid has already been rendered.
            if (mergedData == null) throw new ArgumentNullException(nameof(mergedData));

            UIInvoke(() => _dataRenderer(_dgv, mergedData));
            // Runs after rendering so the styles apply to the cells the renderer has just created.
            HighlightDifferences(differenceChecker);
        }

        /// <summary>
        /// 切换显示模式（继承原有逻辑）
        /// </summary>
        public void ToggleDisplay(bool showPicture)
        {
            UIInvoke(() =>
            {
                AiFuncHelper.ShowPicOrDgv(showPicture, _pictureBox, _dgv, _previewGroupBox);
            });
        }

        /// <summary>
        /// 清空显示
        /// </summary>
        public void Clear()
        {
            UIInvoke(() =>
            {
                _dgv.Rows.Clear();
                // The grid is left without columns, so the renderer has to recreate them on the
                // next RenderPreview.
                _dgv.Columns.Clear();
            });
        }

        /// <summary>
        /// 释放事件
        /// </summary>
        public void Dispose()
        {
            if (_dgv != null)
            {
                // Only the click handler is detached. The grid and the other controls are not
                // disposed here.
                _dgv.CellClick -= OnDgvCellClick;
            }
        }
    }
}
