/*
 * Collects several models' results for the same data, finds the cells where the models disagree,
 * records the user's pick for such cells and builds a merged result in which a pick beats the
 * first enumerated model's value. PreviewManager works on MultiAreaDatar with 1-based indexes
 * limited to the selection, and re-reads a worksheet range from a provider delegate each time it
 * merges. PreviewManagerGeneric does the same for any data type through three delegates (read a
 * cell, merge, measure size) and uses 0-based indexes. The factory creates either manager and
 * includes ready-made delegates for lists of string rows. The expected order is AddModelResult for
 * each model, then ComputeDifferences, then ApplyUserSelection and GetMergedPreview or
 * GetFinalExportResult.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using VelnoMex.Component;
using Microsoft.Office.Interop.Excel;

namespace VelnoMex.AITool.Comm.AIServices
{
    /// <summary>
    /// 预览管理器（修复差异检测逻辑）
    /// </summary>
    public class PreviewManager
    {
        /// <summary>
        /// Raised only by ApplyUserSelection, with the freshly merged result.
        /// </summary>
        public event Action<MultiAreaDatar> PreviewUpdated;
        /// <summary>
        /// ComputeDifferences passes the internal dictionary itself, not a copy, so later
        /// recomputes change what handlers hold.
        /// </summary>
        public event Action<Dictionary<(int row, int col), Dictionary<int, string>>> DifferencesUpdated;

        /// <summary>
        /// Called on every merge, so each merge starts from the range's current worksheet contents.
        /// </summary>
        private Func<Range> _originalRangeProvider;
        private Dictionary<int, MultiAreaDatar> _multiModelResults = new Dictionary<int, MultiAreaDatar>();
        /// <summary>
        /// Key is a 1-based (row, col). The value maps each model id to that model's text there,
        /// with null cells stored as an empty string.
        /// </summary>
        private Dictionary<(int row, int col), Dictionary<int, string>> _differenceResults = new Dictionary<(int, int), Dictionary<int, string>>();
        /// <summary>
        /// The user's pick per cell. It overrides model values in merges and in GetCurrentValueAt.
        /// </summary>
        private Dictionary<(int row, int col), string> _userSelectedResults = new Dictionary<(int, int), string>();
        /// <summary>
        /// The last merge that succeeded. It is returned when the range can no longer be resolved.
        /// </summary>
        private MultiAreaDatar _cachedMergedResult = null;

        public int ModelCount => _multiModelResults.Count;
        public int DifferenceCount => _differenceResults.Count;

        public PreviewManager(Func<Range> originalRangeProvider)
        {
            _originalRangeProvider = originalRangeProvider ?? throw new ArgumentNullException(nameof(originalRangeProvider));
        }

        /// <summary>
        /// 添加模型结果（保持原有逻辑）
        /// </summary>
        public void AddModelResult(int modelId, MultiAreaDatar result)
        {
            if (result == null) throw new ArgumentNullException(nameof(result));
            // Adding the same id again replaces the earlier result. Differences are not recomputed
            // here.
            _multiModelResults[modelId] = result;
        }

        /// <summary>
        /// 清空所有数据（保持原有逻辑）
        /// </summary>
        public void ClearAll()
        {
            _multiModelResults.Clear();
            _differenceResults.Clear();
            _userSelectedResults.Clear();
            // Dropping the cache stops GetMergedPreview from returning a merge built before the
            // clear.
            _cachedMergedResult = null;
        }

        /// <summary>
        /// 计算差异（修复版本）
        /// </summary>
        public void ComputeDifferences()
        {
            _differenceResults.Clear();
            // User picks are cleared along with the differences, so any pick made before a
            // recompute is lost.
            _userSelectedResults.Clear();

            // With zero or one model there is nothing to compare, and DifferencesUpdated is not
            // raised.
            if (_multiModelResults.Count <= 1) return;

            // 以第一个模型为参考
            var referenceResult = _multiModelResults.Values.First();

            // 只遍历选中区域内的单元格
            for (int row = 1; row <= referenceResult.rows; row++)
            {
                for (int col = 1; col <= referenceResult.cols; col++)
                {
                    // 检查是否在选中区域内
                    if (!referenceResult.IsInSelection(row, col)) continue;

                    // 收集所有模型在该位置的值
                    var allValues = new Dictionary<int, string>();
                    foreach (var kvp in _multiModelResults)
                    {
                        int modelId = kvp.Key;
                        var modelResult = kvp.Value;
                        // Every model is read at coordinates taken from the reference model. Null
                        // counts as an empty string, so a null cell and an empty cell are equal.
                        string value = ((object[,])modelResult.rectData)[row, col]?.ToString() ?? "";
                        allValues[modelId] = value;
                    }

                    // 检查是否有不同的值
                    var distinctValues = allValues.Values.Distinct().ToList();
                    // Example: models 1 "A", 2 "A" and 3 "B" give the distinct values {"A","B"},
                    // count 2, so all three entries are stored for the cell. If all three were
                    // "A", nothing would be stored.
                    if (distinctValues.Count > 1)
                    {
                        _differenceResults[(row, col)] = allValues;
                    }
                }
            }

            // With two or more models this fires even when no cell differs, and then passes an
            // empty dictionary.
            DifferencesUpdated?.Invoke(_differenceResults);
        }

        /// <summary>
        /// 获取指定位置的所有选项
        /// </summary>
        public Dictionary<int, string> GetOptionsAt(int row, int col)
        {
            // Returns null, not an empty dictionary, when the cell has no difference.
            return _differenceResults.TryGetValue((row, col), out var options) ? options : null;
        }

        /// <summary>
        /// 检查指定位置是否有差异
        /// </summary>
        public bool HasDifferenceAt(int row, int col)
        {
            return _differenceResults.ContainsKey((row, col));
        }

        /// <summary>
        /// 获取所有差异信息
        /// </summary>
        public Dictionary<(int row, int col), Dictionary<int, string>> GetAllDifferences()
        {
            // Only the outer dictionary is new. The per-cell option dictionaries are shared with
            // this manager.
            return new Dictionary<(int, int), Dictionary<int, string>>(_differenceResults);
        }

        /// <summary>
        /// 获取合并后的预览结果（核心方法）
        /// </summary>
        public MultiAreaDatar GetMergedPreview()
        {
            // With no models, the method returns null without touching the range.
            if (_multiModelResults.Count == 0) return null;

            // 获取原始区域作为基础
            var originalRange = RangeHelper.GetRangeValid(_originalRangeProvider());
            // When the range can't be resolved, the last cached merge is returned, or null if no
            // merge has been built yet.
            if (originalRange == null) return _cachedMergedResult;

            var mergedResult = new MultiAreaDatar();
            // Supplies the value for every selected cell the user has not picked.
            var firstModel = _multiModelResults.Values.First();

            // 读取原始数据作为基础
            if (!mergedResult.Read(originalRange, false, true))
            {
                // A failed read returns null and leaves the cache unchanged.
                return null;
            }

            // 只修改选中区域内的数据
            for (int row = 1; row <= mergedResult.rows; row++)
            {
                // Cells outside the selection keep the worksheet values just read. So do selected
                // cells that have no pick and lie beyond the first model's size.
                for (int col = 1; col <= mergedResult.cols; col++)
                {
                    // 跳过非选中区域
                    if (!mergedResult.IsInSelection(row, col)) continue;

                    // 优先使用用户已选择的值
                    if (_userSelectedResults.ContainsKey((row, col)))
                    {
                        ((object[,])mergedResult.rectData)[row, col] = _userSelectedResults[(row, col)];
                    }
                    else if (row <= firstModel.rows && col <= firstModel.cols)
                    {
                        // 否则使用第一个模型的值
                        ((object[,])mergedResult.rectData)[row, col] = ((object[,])firstModel.rectData)[row, col];
                    }
                }
            }

            // The cache changes only when a merge succeeds.
            _cachedMergedResult = mergedResult;
            return mergedResult;
        }

        /// <summary>
        /// 获取最终导出结果
        /// </summary>
        public MultiAreaDatar GetFinalExportResult()
        {
            var mergedPreview = GetMergedPreview();

            // 如果有选中区域，需要确保只导出选中区域的数据
            if (mergedPreview == null && _multiModelResults.Count > 0)
            {
                var firstResult = _multiModelResults.Values.First();
                // This point is reached only when the merge came back null while models exist. The
                // range is fetched again, the read is retried, and cells are filled with the same
                // priority as GetMergedPreview.
                var originalRange = RangeHelper.GetRangeValid(_originalRangeProvider());

                if (originalRange != null)
                {
                    // 创建一个新的结果，只包含选中区域的数据
                    var exportResult = new MultiAreaDatar();
                    if (exportResult.Read(originalRange, false, true))
                    {
                        // 用选中的数据覆盖
                        for (int row = 1; row <= Math.Min(exportResult.rows, firstResult.rows); row++)
                        {
                            // Both loops stop at the smaller size. Example: a 10x5 range and an
                            // 8x6 first model fill rows 1 to 8 and columns 1 to 5.
                            for (int col = 1; col <= Math.Min(exportResult.cols, firstResult.cols); col++)
                            {
                                if (exportResult.IsInSelection(row, col))
                                {
                                    if (_userSelectedResults.ContainsKey((row, col)))
                                    {
                                        ((object[,])exportResult.rectData)[row, col] = _userSelectedResults[(row, col)];
                                    }
                                    else
                                    {
                                        ((object[,])exportResult.rectData)[row, col] = ((object[,])firstResult.rectData)[row, col];
                                    }
                                }
                            }
                        }
                        // This fallback result is not cached.
                        return exportResult;
                    }
                }
            }

            // Null when there are no models or when the range read fails again.
            return mergedPreview;
        }

        /// <summary>
        /// 获取指定位置的当前值
        /// </summary>
        public string GetCurrentValueAt(int row, int col)
        {
            // 优先用户选择
            if (_userSelectedResults.ContainsKey((row, col)))
            {
                // Priority: the user's pick, then the difference options, then the first model's
                // value.
                return _userSelectedResults[(row, col)];
            }

            // 其次差异结果（使用第一个）
            if (_differenceResults.ContainsKey((row, col)))
            {
                // The options were filled in model enumeration order, so this is the first model's
                // value at the cell.
                return _differenceResults[(row, col)].Values.First();
            }

            // 最后使用第一个模型的值
            if (_multiModelResults.Count > 0)
            {
                var firstResult = _multiModelResults.Values.First();
                if (row <= firstResult.rows && col <= firstResult.cols)
                {
                    return ((object[,])firstResult.rectData)[row, col]?.ToString() ?? "";
                }
            }

            // Null when there are no models or the cell lies beyond the first model's size. The
            // generic manager returns "" in these cases.
            return null;
        }

        /// <summary>
        /// 应用用户选择（增加选中区域检查）
        /// </summary>
        public void ApplyUserSelection(int row, int col, string selectedValue)
        {
            // Stored as given for any coordinates. GetMergedPreview uses the pick only if the cell
            // is inside the selection.
            _userSelectedResults[(row, col)] = selectedValue;

            // 触发更新事件
            var updatedResult = GetMergedPreview();
            // Rebuilds the whole merge from the worksheet. No event fires when the merge is null.
            if (updatedResult != null)
            {
                PreviewUpdated?.Invoke(updatedResult);
            }
        }
    }

    /// <summary>
    /// 预览管理器工厂（修改以支持泛型）
    /// </summary>
    public static class PreviewManagerFactory
    {
        /// <summary>
        /// 创建多区域数据预览管理器（保持兼容性）
        /// </summary>
        public static PreviewManager CreateForMultiAreaDatar(Func<Range> getOriginalRange)
        {
            return new PreviewManager(getOriginalRange);
        }

        /// <summary>
        /// 创建二维列表预览管理器
        /// </summary>
        public static PreviewManagerGeneric<List<List<string>>> CreateFor2DList()
        {
            // 值提取器
            Func<List<List<string>>, int, int, string> valueExtractor = (data, row, col) =>
            {
                // Missing rows, missing cells and nulls all read as "". Example: row ["x"] against
                // row ["x","y"] compares "" with "y" at column 1 and so counts as a difference.
                if (data == null || row < 0 || row >= data.Count) return "";
                var rowData = data[row];
                if (rowData == null || col < 0 || col >= rowData.Count) return "";
                return rowData[col] ?? "";
            };

            // 数据合并器
            Func<Dictionary<int, List<List<string>>>, Dictionary<(int row, int col), string>, List<List<string>>> dataMerger =
                (modelResults, userSelections) =>
            {
                // With no models the merger returns null.
                if (modelResults.Count == 0) return null;

                var firstModel = modelResults.Values.First();
                int maxRows = modelResults.Values.Max(r => r.Count);
                // The merged size is the largest row count and the largest row length found among
                // all models. Example: a 3x2 model and a 2x4 model give a 3x4 result.
                int maxCols = modelResults.Values.Max(r => r.Count > 0 ? r.Max(row => row.Count) : 0);

                var result = new List<List<string>>();
                for (int row = 0; row < maxRows; row++)
                {
                    var newRow = new List<string>();
                    for (int col = 0; col < maxCols; col++)
                    {
                        // Stays "" when there is no pick and the first model has no cell at this
                        // position.
                        string value = "";

                        // 优先用户选择
                        if (userSelections.ContainsKey((row, col)))
                        {
                            value = userSelections[(row, col)];
                        }
                        // 否则使用第一个模型的值
                        else if (row < firstModel.Count && col < firstModel[row].Count)
                        {
                            value = firstModel[row][col] ?? "";
                        }

                        // Every row is padded to maxCols, so the result is rectangular even when
                        // the inputs are ragged.
                        newRow.Add(value);
                    }
                    result.Add(newRow);
                }

                return result;
            };

            // 维度获取器
            Func<List<List<string>>, (int rows, int cols)> dimensionGetter = (data) =>
            {
                if (data == null || data.Count == 0) return (0, 0);
                int rows = data.Count;
                // Columns are the longest row's length, and a null row counts as 0.
                int cols = data.Max(row => row?.Count ?? 0);
                return (rows, cols);
            };

            return new PreviewManagerGeneric<List<List<string>>>(valueExtractor, dataMerger, dimensionGetter);
        }
    }

    /// <summary>
    /// 泛型预览管理器
    /// </summary>
    /// <typeparam name="TData">数据类型</typeparam>
    public class PreviewManagerGeneric<TData> where TData : class
    {
        private readonly Func<TData, int, int, string> _valueExtractor;           // 获取单元格值
        private readonly Func<Dictionary<int, TData >, Dictionary<(int row, int col), string>, TData> _dataMerger; // 数据合并策略
        private readonly Func<TData, (int rows, int cols)> _dimensionGetter;      // 获取数据维度

        private Dictionary<int, TData> _modelResults = new Dictionary<int, TData>();
        /// <summary>
        /// Key is a 0-based (row, col). The value maps each model id to its text at that cell.
        /// </summary>
        private Dictionary<(int row, int col), Dictionary<int, string>> _differences = new Dictionary<(int, int), Dictionary<int, string>> ();

        // 用户选中内容
        private readonly Dictionary<(int row, int col), string> _userSelections = new Dictionary<(int, int), string>();

        /// <summary>
        /// All three delegates are required, and any null throws ArgumentNullException.
        /// </summary>
        public PreviewManagerGeneric(
            Func<TData, int, int, string> valueExtractor,
            Func<Dictionary<int, TData>, Dictionary<(int, int), string>, TData> dataMerger,
            Func<TData, (int, int)> dimensionGetter)

        {
            _valueExtractor = valueExtractor ?? throw new ArgumentNullException(nameof(valueExtractor));
            _dataMerger = dataMerger ?? throw new ArgumentNullException(nameof(dataMerger));
            _dimensionGetter = dimensionGetter ?? throw new ArgumentNullException(nameof(dimensionGetter));
        }

        public int ModelCount => _modelResults.Count;
        public int DifferenceCount => _differences.Count;

        /// <summary>
        /// 添加模型结果
        /// </summary>
        public void AddModelResult(int modelId, TData data)
        {
            if (data == null) throw new ArgumentNullException(nameof(data));
            // Adding the same id again replaces the earlier data.
            _modelResults[modelId] = data;
        }

        /// <summary>
        /// 清空所有数据
        /// </summary>
        public void ClearAll()
        {
            _modelResults.Clear();
            _differences.Clear();
            _userSelections.Clear();
        }

        /// <summary>
        /// 计算差异（核心算法）
        /// </summary>
        public void ComputeDifferences()
        {
            // Only the differences are cleared. Unlike PreviewManager, earlier user picks survive
            // a recompute.
            _differences.Clear();

            // With zero or one model, no differences remain after this call.
            if (_modelResults.Count <= 1) return;

            // 找到最大维度（假设数据可能有不同大小）
            int maxRows = 0, maxCols = 0;
            foreach (var data in _modelResults.Values)
            {
                var (rows, cols) = _dimensionGetter(data);
                // The scan covers the largest row count and the largest column count even if they
                // come from different models. Example: 3x2 and 2x4 give 3x4, so 12 cells are
                // checked.
                if (rows > maxRows) maxRows = rows;
                if (cols > maxCols) maxCols = cols;
            }

            // 遍历所有单元格
            for (int row = 0; row < maxRows; row++)
            {
                for (int col = 0; col < maxCols; col++)
                {
                    var allValues = new Dictionary<int, string>();

                    // 收集所有模型在该位置的值
                    foreach (var kvp in _modelResults)
                    {
                        int modelId = kvp.Key;
                        TData modelData = kvp.Value;
                        // A null from the extractor is turned into "" so it compares equal to an
                        // empty cell.
                        string value = _valueExtractor(modelData, row, col) ?? "";
                        allValues[modelId] = value;
                    }

                    // 检查是否有不同的值
                    var distinctValues = allValues.Values.Distinct().ToList();
                    if (distinctValues.Count > 1)
                    {
                        _differences[(row, col)] = allValues;
                    }
                }
            }
        }

        /// <summary>
        /// 检查指定位置是否存在差异
        /// </summary>
        public bool HasDifferenceAt(int row, int col)
        {
            return _differences.ContainsKey((row, col));
        }

        /// <summary>
        /// 获取指定位置的差异选项
        /// </summary>
        public Dictionary<int, string> GetOptionsAt(int row, int col)
        {
            return _differences.TryGetValue((row, col), out var options) ? options : null;
        }

        /// <summary>
        /// 获取当前值（最终显示值）
        /// </summary>
        public string GetCurrentValueAt(int row, int col)
        {
            // 用户选择优先
            if (_userSelections.ContainsKey((row, col)))
            {
                return _userSelections[(row, col)];
            }
            // 差异结果
            if (_differences.ContainsKey((row, col)))
            {
                // Options were filled in model enumeration order, so this is the first model's
                // value.
                return _differences[(row, col)].Values.First();
            }
            // Any position without a choice or a difference returns the first model's value, or ""
            // when there are no models.
            if (_modelResults.Count > 0)
            {
                return _valueExtractor(_modelResults.Values.First(), row, col) ?? "";
            }
            return "";
        }

        /// <summary>
        /// 应用用户选择
        /// </summary>
        public void ApplyUserSelection(int row, int col, string selectedValue)
        {
            // Only stores the pick. No event fires, and the caller must call GetMergedPreview to
            // see it.
            _userSelections[(row, col)] = selectedValue;
        }

        /// <summary>
        /// 获取合并后的预览数据
        /// </summary>
        public TData GetMergedPreview()
        {
            if (_modelResults.Count == 0) return null;
            // The internal dictionaries are passed straight to the merger, which therefore decides
            // how picks and models combine.
            return _dataMerger(_modelResults, _userSelections);
        }

        /// <summary>
        /// 获取最终导出数据（与预览相同，但可以定制化）
        /// </summary>
        public TData GetFinalExportResult()
        {
            return GetMergedPreview();
        }

        /// <summary>
        /// 获取所有模型ID
        /// </summary>
        public IEnumerable<int> GetModelIds()
        {
            // Returns the dictionary's live key view, not a copy, so it reflects models added
            // later.
            return _modelResults.Keys;
        }
    }
}
