/*
 * Sends the text of a chosen Excel range and a free-text splitting rule to a remote AI splitting
 * service, previews the results in a grid, and then writes them to a range the user picks. The
 * split button has two modes held in IsPreviewMode. In preview mode a click runs each selected
 * model in turn on a background thread through SplitProcess and stores each model's 2D result in
 * the preview manager. Once at least one model succeeds, the form switches to export mode, and the
 * next click writes the final result. When several models succeed, differing cells are
 * highlighted, and clicking one lets the user choose which model's text to keep; export then uses
 * that choice. The task manager is shared by every path: StartTask and CompleteTask bracket each
 * click, IsProcessing is polled for cancellation, and CanCloseForm decides whether the form may
 * close.
 */
using VelnoMex.AI.Toolkit;
using VelnoMex.AITool.Comm;
using VelnoMex.AITool.Comm.AIServices;
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using System.ComponentModel;
using System.Net.Http;
using System.Net.NetworkInformation;
using System.Windows.Forms;
using WebApi.v3.Model;
using WinExcel = Microsoft.Office.Interop.Excel;
using Task = System.Threading.Tasks.Task;

namespace VelnoMex.AITool.Part_AIText
{
    public partial class AI_TextSplit_Form : MyForm
    {
        // 新架构组件
        private IModelRegistry _modelRegistry;
        /// <summary>
        /// Holds one 2D result per model ID, merges them for display, tracks cells where models
        /// disagree, and records the user's pick for each such cell.
        /// </summary>
        private PreviewManagerGeneric<List<List<string>>> _previewManager; // 初始化为 null，在构造函数中初始化
        /// <summary>
        /// Draws the merged preview into dgv and switches between the grid and the sample picture
        /// inside gbPreview.
        /// </summary>
        private DgvRendererGeneric<List<List<string>>> _dgvRenderer;
        /// <summary>
        /// Shared task state: the running flag polled for cancellation, progress, error and warning
        /// reporting, Excel acceleration, and backup of overwritten cells.
        /// </summary>
        private TaskManager _taskManager;

        /// <summary>
        /// 标识是否处于预览模式。
        /// true：预览模式。false：导出模式。
        /// </summary>
        private bool _isPreviewMode = true; // true: 预览模式, false: 导出模式
        /// <summary>
        /// Every change of mode goes through this setter so the button text, the grid display and
        /// the split menu stay in step with the field.
        /// </summary>
        private bool IsPreviewMode
        {
            get => _isPreviewMode;
            set
            {
                // Assigning the current value again is ignored, so OnPreviewModeChanged runs only
                // on a real switch.
                if (_isPreviewMode == value) return;
                _isPreviewMode = value;
                OnPreviewModeChanged();
            }
        }

        /// <summary>
        /// Endpoint of the batch splitting API, built once per form instance and used by every
        /// request in SplitProcess.
        /// </summary>
        readonly string URL = VelnoMex.AI.Toolkit.V3Api.Url("/v3/AIAgent/AISplitBatch");
        /// <summary>
        /// Holds the merged 2D result after a successful preview; it is reset to null when the
        /// preview throws.
        /// </summary>
        private List<List<string>> _rlt2DList = null;

        public AI_TextSplit_Form()
        {
            InitializeComponent();
            // The services below are skipped in the Visual Studio designer, where the registry,
            // settings and Excel objects are not available.
            if (LicenseManager.UsageMode != LicenseUsageMode.Designtime)
            {
                _taskManager = new TaskManager(this, "AI文本拆分");

                // 初始化新架构组件
                _modelRegistry = new AppSettingsModelRegistry("AITextSplit");
                // Created before the renderer and before InitCheckComboAIModel, because the
                // cell-click handler and the model list both depend on it.
                _previewManager = PreviewManagerFactory.CreateFor2DList();
                _dgvRenderer = new DgvRendererGeneric<List<List<string>>>(
                    dgv,
                    pictureBox1,
                    gbPreview,
                    this,
                    AiFuncHelper.Write2DListToDataGridView
                    );
                // The click event is wired after Initialize, and clicks are routed to
                // OnDgvRendererCellClicked, which reacts only to cells that differ.
                _dgvRenderer.Initialize();
                _dgvRenderer.DifferenceCellClicked += OnDgvRendererCellClicked;

                // The sample picture is shown while no preview exists; ToggleDisplay later swaps
                // it with the grid.
                pictureBox1.Image = (Image)Samples.AI_TextSplit;
                AiFuncHelper.EnableColumnWidthPersistence(dgv);

                InitCheckComboAIModel();
            }
        }

        /// <summary>
        /// 处理DataGridView中有差异的单元格点击事件
        /// </summary>
        private void OnDgvRendererCellClicked(int row, int col)
        {
            // 只有当存在差异时才响应点击
            if (_previewManager.DifferenceCount == 0)
                return;

            // 检查该单元格是否有差异
            if (!_previewManager.HasDifferenceAt(row, col))
                return;

            // Only reached for a cell where at least two models returned different text, so the
            // dialog always has options to compare.
            ShowModelSelectionDialog(row, col);
        }

        /// <summary>
        /// 初始化AI模型选择下拉框（新版，使用注册表）
        /// </summary>
        private void InitCheckComboAIModel()
        {
            // Items are added in the same order as the registry's model list, so item index i
            // stands for models[i]; the handlers below depend on this order.
            checkComboBox1.Items.Clear();
            var models = _modelRegistry.GetAvailableModels().ToList();
            foreach (var model in models)
            {
                checkComboBox1.Items.Add(model.DisplayName);
            }

            // 恢复用户之前选择的模型状态（基于ID）
            var selectedIds = _modelRegistry.GetSelectedModelIds();
            for (int i = 0; i < models.Count; i++)
            {
                // The saved selection is matched by model ID rather than by position, so it is
                // restored even if the saved list is in a different order.
                bool isSelected = selectedIds.Contains(models[i].Id);
                checkComboBox1.SetItemsChecks(i, isSelected);
            }

            // 订阅选择改变事件（新版签名）
            checkComboBox1.AnyCheckedChanged += CheckComboBox1_AnyCheckedChanged;

            // The handler is subscribed only after the checks are restored, so restoring them does
            // not write the selection back to the registry.
            checkComboBox1.MouseDown += CheckComboBox1_MouseDown;
        }

        private void CheckComboBox1_MouseDown(object sender, MouseEventArgs e)
        {
            // A left click anywhere on the control opens the drop-down; an error from opening it
            // is only logged.
            if (e.Button == MouseButtons.Left)
            {
                try
                {
                    checkComboBox1.DroppedDown = true;
                }
                catch (Exception ex)
                {
                    Log.Err($"打开 CheckComboBox 下拉失败: {ex.ToString()}");
                }
            }
        }
      

        /// <summary>
        /// 处理AI模型选择状态改变（新版）
        /// </summary>
        private void CheckComboBox1_AnyCheckedChanged(object sender, CheckComboBoxEvenArgs e)
        {
            // 更新注册表中的选择
            var selectedIds = new List<int>();
            // The model list is fetched again and matched by index to the combo items, which
            // assumes the registry returns the same models in the same order as when the items
            // were filled.
            var models = _modelRegistry.GetAvailableModels().ToList();
            for (int i = 0; i < checkComboBox1.Items.Count; i++)
            {
                if (checkComboBox1.GetItemsChecks(i))
                {
                    selectedIds.Add(models[i].Id);
                }
            }
            // The checked IDs are written to the registry first, so UpdateCheckComboBoxText and
            // GetSelectedAIModels read the new selection.
            _modelRegistry.SetSelectedModelIds(selectedIds);

            UpdateCheckComboBoxText();
        }

        /// <summary>
        /// 更新CheckComboBox显示文本（新版）
        /// </summary>
        private void UpdateCheckComboBoxText()
        {
            var models = _modelRegistry.GetAvailableModels();
            // The displayed text comes from the registry's IsUserSelected flags, not from the
            // combo's checkboxes.
            var enabledModels = models.Where(m => m.IsUserSelected);
            var displayNames = new System.Text.StringBuilder();

            foreach (var model in enabledModels)
            {
                // The names are joined with commas and no spaces; for example, selecting two
                // models gives "ModelA,ModelB".
                if (displayNames.Length > 0) displayNames.Append(",");
                displayNames.Append(model.DisplayName);
            }

            checkComboBox1.Text = displayNames.ToString();
        }

        /// <summary>
        /// 获取选中的AI模型ID列表 
        /// </summary>
        private List<int> GetSelectedAIModels()
        {
            // A copy of the selected IDs in registry order; this order decides which model runs
            // first in the preview loop.
            return _modelRegistry.GetSelectedModelIds().ToList();
        }

        /// <summary>
        /// 根据模型ID获取后端枚举值
        /// </summary>
        private WebApi.v3.Model.WebAIModelEnum GetAIModel(int model)
        {
            // Maps the local model ID to the model enum the server expects in request.modelId.
            return _modelRegistry.GetModelBackendEnum(model);
        }

        private string GetAIModelName(int modelId)
        {
            return _modelRegistry.GetModelDisplayName(modelId);
        }

        /// <summary>
        /// 使用新PreviewManager更新DataGridView（蓝色差异高亮）
        /// 支持N模型预览
        /// </summary>
        private void UpdateDataGridViewWithDifferences()
        {
            // A null result means nothing has been merged yet, so there is nothing to draw.
            var mergedData = _previewManager.GetMergedPreview();
            if (mergedData == null) return;

            // The renderer asks HasDifferenceAt for each cell to decide which cells to highlight.
            _dgvRenderer.RenderPreview(
                mergedData,
                _previewManager.HasDifferenceAt  // 差异判断函数
            );
        }
     

        /// <summary>
        /// 显示模型选择对话框（新版PreviewManager）
        /// 支持N模型选择
        /// </summary>
        private void ShowModelSelectionDialog(int row, int col)
        {
            // A null value means the preview manager has no choices for this cell.
            var options = _previewManager.GetOptionsAt(row, col);
            if (options == null) return;

            // 创建自定义对话框
            var dialog = new System.Windows.Forms.Form
            {
                Text = $"选择拆分结果 (第{row + 1}行，第{col + 1}列)",
                Size = new Size(500, 300),
                StartPosition = FormStartPosition.CenterParent,
                FormBorderStyle = FormBorderStyle.FixedDialog,
                MaximizeBox = false,
                MinimizeBox = false
            };

            // 创建列表视图
            var listView = new System.Windows.Forms.ListView
            {
                Location = new Point(20, 20),
                Size = new Size(440, 180),
                View = System.Windows.Forms.View.Details,
                FullRowSelect = true,
                GridLines = true
            };

            // 添加列标题
            listView.Columns.Add("AI模型", 120);
            // Column 1 shows the model's display name and column 2 shows that model's text for the
            // cell.
            listView.Columns.Add("拆分结果", 300);

            // 添加模型选项（支持N个）
            foreach (var option in options)
            {
                var displayName = GetAIModelName(option.Key);
                var item = new System.Windows.Forms.ListViewItem(displayName);
                item.SubItems.Add(option.Value);
                // The whole pair is kept in Tag so the chosen model's text can be read back after
                // the dialog closes.
                item.Tag = option; // 存储KeyValuePair
                listView.Items.Add(item);
            }

            // 默认选中当前选择
            var currentValue = _previewManager.GetCurrentValueAt(row, col);
            foreach (System.Windows.Forms.ListViewItem listViewItem in listView.Items)
            {
                // The row matching the cell's current text is preselected; if two models returned
                // the same text, the first one listed is chosen.
                if (((KeyValuePair<int, string>)listViewItem.Tag).Value == currentValue)
                {
                    listViewItem.Selected = true;
                    break;
                }
            }

            // 创建按钮
            var okButton = new Button
            {
                Text = "确定",
                Location = new Point(270, 220),
                Size = new Size(80, 30),
                DialogResult = DialogResult.OK
            };

            // Both buttons set DialogResult, so either one closes the modal dialog without its own
            // click handler.
            var cancelButton = new Button
            {
                Text = "取消",
                Location = new Point(370, 220),
                Size = new Size(80, 30),
                DialogResult = DialogResult.Cancel
            };

            // 添加控件到对话框
            dialog.Controls.Add(listView);
            dialog.Controls.Add(okButton);
            dialog.Controls.Add(cancelButton);

            // 显示对话框
            if (dialog.ShowDialog() == DialogResult.OK && listView.SelectedItems.Count > 0)
            {
                var selectedItem = listView.SelectedItems[0];
                var selectedOption = (KeyValuePair<int, string>)selectedItem.Tag;
                // Only OK with a selected row changes anything; the new value is stored in the
                // preview manager, and export uses it later through GetFinalExportResult.
                _previewManager.ApplyUserSelection(row, col, selectedOption.Value);
                UpdateDataGridViewWithDifferences(); // 重新渲染
            }
        }

        /// <summary>
        /// 窗体加载事件
        /// </summary>
        private void AI_TextSplit_Form_Load(object sender, EventArgs e)
        {
            UpdateCheckComboBoxText();
            // The range box starts with whatever is currently selected in Excel when the form
            // opens.
            tbRng.Init(GLB.xlApp.Selection as WinExcel.Range);

            // The field already starts as true, so the setter returns early here and
            // OnPreviewModeChanged does not run.
            IsPreviewMode = true;
        }

        /// <summary>
        /// 预览模式处理
        /// </summary>
        private async Task PreviewModePorcessAsync(string userCert)
        {
            try
            {
                // GetRangeValid yields null for an unusable selection, which the check below
                // catches before any work starts.
                Microsoft.Office.Interop.Excel.Range tar = tbRng.GetRange().GetRangeValid();
                if (tar == null)
                {
                    _taskManager.AddError("请选择有效区域");
                    return;
                }

                var rule = rtbRule.Text;
                if (string.IsNullOrWhiteSpace(rule))
                {
                    _taskManager.AddError("请填写拆分规则");
                    return;
                }

                var selectedModels = GetSelectedAIModels();
                if (selectedModels.Count == 0)
                {
                    _taskManager.AddError("请至少选择一个AI模型");
                    return;
                }

                // ===== 验证区域（所有模型共用） =====
                if (CheckXl.CheckIsMatch(tar, CheckCond.ExpandedArea))
                {
                    _taskManager.AddError(CheckXl.CheckMsg);
                    return;
                }

                // ===== 启用Excel性能优化 =====
                _taskManager.EnableExcelAcceleration();

                // ===== 3. 清空旧数据 =====
                _previewManager.ClearAll();

                // ===== 4. UI准备 =====
                this.UIInvoke(() =>
                {
                    // Inputs are locked while models run so the range and rule cannot change
                    // between one model's request and the next.
                    splitButton1.Enabled = false; splitButton1.Text = "执行中"; rtbRule.Enabled = false; tbRng.Enabled = false;
                });
                // Hides the grid while the job runs; OnPreviewModeChanged or the renderer shows it
                // again afterwards.
                _dgvRenderer.ToggleDisplay(false);

                // ===== 5. 顺序执行所有模型（单线程、顺序执行，规避Excel并发风险） =====
                _taskManager.SetProgress(0);
                // Only models that were actually attempted get an entry, so after a cancellation
                // the counts below cover only those models.
                var modelResults = new Dictionary<int, bool>(); // 记录每个模型的执行结果

                for (int i = 0; i < selectedModels.Count; i++)
                {
                    // The task manager's flag is cleared when the task is cancelled, so the loop
                    // stops before the next model starts; results already stored are kept.
                    if (!_taskManager.IsProcessing)
                    {
                        Log.Info("任务被撤销操作中断");
                        break;
                    }

                    // Progress counts models: with three models selected it moves 1, 2, 3 as each
                    // one starts.
                    _taskManager.SetProgress(i + 1);
                    int modelId = selectedModels[i];

                    // 每个模型需要重新读取原始数据（因为SplitProcess会修改rectData）
                    var currentMdr = new MultiAreaDatar();
                    currentMdr.Read(tar, false, true);

                    // 更新UI显示当前处理的模型
                    this.UIInvoke(() => {
                        splitButton1.Text = $"执行中 ({i + 1}/{selectedModels.Count})";
                    });

                    // SplitProcess blocks on HTTP calls, so it runs on a thread-pool thread to
                    // keep the form responsive; the models still run one after another.
                    bool rlt = await Task.Run(() => SplitProcess(userCert, rule, currentMdr, modelId));
                    modelResults[modelId] = rlt;

                    if (rlt)
                    {
                        // 构造2D List（保持原有结构）
                        var result2DList = new List<List<string>>();

                        // rectData is indexed from MultiAreaDatar.START up to rows and cols
                        // inclusive, and the result lists are rebuilt from those bounds.
                        for (int row = MultiAreaDatar.START; row <= currentMdr.rows; row++)
                        {
                            var rowDataList = new List<string>();
                            for (int col = MultiAreaDatar.START; col <= currentMdr.cols; col++)
                            {
                                var cellValue = ((object[,])currentMdr.rectData)[row, col];
                                // A cell that holds a list spreads its pieces over adjacent output
                                // columns. For example, a row of [["a","b","c"], "x"] becomes
                                // ["a","b","c","x"], so rows can end up with different lengths.
                                if (cellValue is List<string> cellList)
                                {
                                    rowDataList.AddRange(cellList);
                                }
                                else
                                {
                                    // Cells that hold a single value, or null, are added as their
                                    // string form, and null stays null.
                                    rowDataList.Add(((object[,])currentMdr.rectData)[row, col]?.ToString());
                                }
                            }
                            result2DList.Add(rowDataList);
                        }

                        _previewManager.AddModelResult(modelId, result2DList);
                    }
                }

                // ===== 6. 恢复UI状态 =====
                this.UIInvoke(() => {
                    splitButton1.Enabled = true;
                    rtbRule.Enabled = true;
                    tbRng.Enabled = true;
                });

                // ===== 7. 统计结果并决定模式 =====
                int successCount = modelResults.Values.Count(r => r);
                // Failures are counted against attempted models only; a model skipped by
                // cancellation is counted as neither.
                int failedCount = modelResults.Count - successCount;

                bool hasAnySuccess = successCount > 0;

                // 如果有失败的模型，显示警告信息
                if (failedCount > 0 && hasAnySuccess)
                {
                    var failedModels = new StringBuilder();
                    foreach (var kvp in modelResults)
                    {
                        if (!kvp.Value)
                        {
                            if (failedModels.Length > 0) failedModels.Append("、");
                            failedModels.Append(GetAIModelName(kvp.Key));
                        }
                    }
                    // A warning lists the failed models only when some models succeeded; a run
                    // where every model failed is reported as an error below.
                    _taskManager.AddWarning($"拆分完成：{modelResults.Count}个模型中{successCount}个成功，{failedCount}个失败（{failedModels}）");
                }

                // 如果有任何成功的模型，就设置预览模式
                if (hasAnySuccess && _previewManager.ModelCount > 0)
                {
                    // With one model there is nothing to compare, so the grid is filled directly
                    // and no cells are highlighted.
                    if (_previewManager.ModelCount == 1)
                    {
                        // 单模型模式：直接展示结果，无需差异计算
                        _rlt2DList = _previewManager.GetMergedPreview();
                        // Writes to dgv directly, without the renderer's difference highlighting.
                        AiFuncHelper.Write2DListToDataGridView(dgv, _rlt2DList);
                    }
                    else
                    {
                        // 多模型模式：计算差异并高亮
                        _previewManager.ComputeDifferences();
                        UpdateDataGridViewWithDifferences();
                        // Taken after ComputeDifferences so the stored result matches what the
                        // grid shows.
                        _rlt2DList = _previewManager.GetMergedPreview();
                    }

                    // Switches the button to "导出" and adds the "重新预览" menu, so the next click
                    // exports and the menu offers a new preview.
                    IsPreviewMode = false;
                }
                else
                {
                    // 所有模型都失败了，明确报错
                    if (failedCount == modelResults.Count)
                    {
                        // This branch also runs when the loop was interrupted before any model
                        // ran, because both counts are then zero.
                        _taskManager.AddError($"所有{failedCount}个模型均拆分失败，请检查网络连接或重试");
                    }

                    // 恢复预览模式
                    IsPreviewMode = true;

                    this.UIInvoke(() => {
                        splitButton1.Text = "预览";
                    });
                }
            }
            catch (Exception ex)
            {
                // The form may already be closing when the awaited work ends; touching its
                // controls would then throw, so reporting is skipped.
                if (!this.IsDisposed && !this.Disposing)
                {
                    _taskManager.AddError(ex.Message);
                    Log.Err(ex.ToString());
                    this.UIInvoke(() => {
                        splitButton1.Enabled = true;
                        rtbRule.Enabled = true;
                        tbRng.Enabled = true;
                        splitButton1.Text = "预览";
                    });
                }
                // Any exception drops the cached result, so no partial run is kept.
                _rlt2DList = null;
            }
        }

        /// <summary>
        /// 执行AI拆分处理（单个模型）
        /// 使用 modelId 获取模型名称
        /// </summary>
        private bool SplitProcess(string userCert, string rule, MultiAreaDatar mdr, int modelId)
        {
            // Returns true only when every batch for this model came back successful and its
            // results were written into mdr.rectData; every other path returns false.
            try
            {
                // ===== 检查取消标记 =====
                if (!_taskManager.IsProcessing)
                {
                    // Cancellation can happen between queuing the task and running it, so the flag
                    // is checked before any network work.
                    return false;
                }

                var request = new AISplitBatchRequest();
                // Each request waits up to 240 seconds, the TimeSpan given here.
                var httpClient = new HttpClientHelper(TimeSpan.FromSeconds(240));
                var headers = new System.Collections.Generic.Dictionary<string, string>();

                // ===== 构建映射表和入口列表 =====
                var map = AiFuncHelper.BuildValueLocationMap(mdr);
                var orderedEntries = new List<string>();

                List<List<string>> parts = null;
                string json = null;

                // ===== 设置请求头 =====
                headers.Add("UserCert", userCert);

                // ===== 构建有序入口列表 =====
                orderedEntries = map.Keys.ToList();
                // A range with no entries in the map has nothing to send, which counts as a
                // failure for this model.
                if (orderedEntries.Count == 0)
                {
                    return false;
                }

                // ===== 构建批次请求 =====
                request.txtList = orderedEntries;
                request.splitRule = rule;
                request.modelId = GetAIModel(modelId);

                // ===== 序列化并检查是否需要分批 =====
                json = JsonConvert.SerializeObject(request);
                // The full request is serialized once only to measure its size; if it exceeds 2000
                // characters, the entry list is split into batches.
                int maxLen = 2000;

                if (json.Length > maxLen)
                {
                    // The number of parts is the size rounded up: a 4500-character request asks
                    // SplitListIntoParts for ceil(4500 / 2000) = 3 parts.
                    int needParts = (int)Math.Ceiling(json.Length / (double)maxLen);
                    parts = AiFuncHelper.SplitListIntoParts(orderedEntries, needParts);
                }
                else
                {
                    parts = new List<List<string>>();
                    parts.Add(orderedEntries);
                }

                // 第一个模型启动时初始化DGV显示进度
                if (modelId == GetSelectedAIModels().First())
                {
                    AiFuncHelper.ShowTipInDataGridView(dgv, "正在处理中");
                }

                // ===== 循环处理每一批 =====
                foreach (var part in parts)
                {
                    // Cancellation is checked before every batch. Batches already written stay in
                    // mdr, but the method returns false, so the caller discards this model's data.
                    if (!_taskManager.IsProcessing)
                    {
                        return false;
                    }

                    if (part.Count == 0) continue;

                    var orderedMap = new Dictionary<string, object>();

                    // ===== 构建请求 =====
                    request.txtList = part;
                    // The same request object is reused with only txtList changed; rule and model
                    // are set again each time.
                    request.splitRule = rule;
                    request.modelId = GetAIModel(modelId);

                    // ===== 发送请求 =====
                    json = JsonConvert.SerializeObject(request);
                    // Blocking on .Result is tolerable here because this runs on the background
                    // thread started by Task.Run.
                    var httpMsg = httpClient.PostAsync(URL, json, headers).Result;

                    // ===== 处理响应 =====
                    ApiResponse<AISplitBatchResponse> rlt = JsonConvert.DeserializeObject<ApiResponse<AISplitBatchResponse>>(httpMsg);

                    // One rejected batch fails the whole model, even if earlier batches succeeded.
                    if (rlt.StatusCode != ApiCodes.Succeed)
                    {
                        _taskManager.AddError($"模型 {GetAIModelName(modelId)} 拆分失败: {rlt.Message}");
                        return false; // 当前模型失败时返回 false
                    }

                    // ===== 构建映射并填回 =====
                    var rltList = rlt.Data.TxtTable;
                    for (int j = 0; j < part.Count; j++)
                    {
                        // The keys in part come from the map's keys, so they are distinct and Add
                        // does not hit a duplicate.
                        orderedMap.Add(part[j], rltList[j]);
                    }

                    foreach (var entry in orderedMap.Keys)
                    {
                        var value = orderedMap[entry];
                        // The result is written to every position that held this text, overwriting
                        // the original values in rectData.
                        foreach (var loc in map[entry])
                        {
                            var r = loc.row;
                            var c = loc.col;
                            ((object[,])mdr.rectData)[r, c] = value;
                        }
                    }
                }

                // Every batch succeeded, so mdr.rectData now holds this model's results for every
                // mapped cell.
                return true; // 全部批次处理完成，成功
            }
            catch (Exception ex)
            {
                if (!this.IsDisposed && !this.Disposing)
                {
                    _taskManager.AddError($"模型 {GetAIModelName(modelId)} 拆分出错: {ex.Message}");
                    Log.Err(ex.ToString());
                    // The grid is cleared through UIInvoke because this method runs on a
                    // background thread.
                    dgv.UIInvoke(() => dgv.Columns.Clear());
                }
                return false; // 异常时返回 false
            }
        }

        /// <summary>
        /// 执行预览模式
        /// </summary>
        async Task ExecutePreviewAsync()
        {
            // Checks only that a network interface is up, not that the service can be reached.
            if (!NetworkInterface.GetIsNetworkAvailable())
            {
                _taskManager.AddError("网络未连接，此功能需联网后使用");
                return;
            }

            // An empty certificate means the user is not logged in; it is sent as the UserCert
            // header on every request.
            string userCert = AiFuncHelper.GetUserCert();
            if (string.IsNullOrEmpty(userCert))
            {
                _taskManager.AddError("未登录，此功能需联网后使用");
                return;
            }

            await PreviewModePorcessAsync(userCert);
        }

        /// <summary>
        /// 执行导出模式
        /// </summary>
        void ExportModeProcess()
        {
            try
            {
                // ===== 启用Excel性能优化 =====
                _taskManager.EnableExcelAcceleration();

                // ===== 获取最终拆分结果 =====
                var result2DList = _previewManager.GetFinalExportResult();
                if (result2DList == null)
                {
                    _taskManager.AddError("无法获取拆分结果，请重新执行预览");
                    return;
                }

                // ===== 获取目标位置 =====
                var targetRange = _taskManager.GetUserSelectedRange(
                    prompt: "请选择存放区域",
                    title: "在Excel中选取");

                // A null range means the user cancelled the picker, which ends the export
                // silently.
                if (targetRange == null)
                {
                    return;
                }

                // ===== 验证区域 =====
                if (CheckXl.CheckIsMatch(targetRange, CheckCond.Delimited))
                {
                    _taskManager.AddError(CheckXl.CheckMsg);
                    return;
                }

                // ===== 转换为 2D 数组 =====
                var rows = result2DList.Count;
                // Width is the longest row. For rows of length 3 and 5 the array is 2 x 5, and
                // columns 3 and 4 of the first row stay null.
                int cols = 0;
                foreach (var row in result2DList)
                {
                    if (row.Count > cols) cols = row.Count;
                }

                var targetData = new string[rows, cols];
                for (int i = 0; i < result2DList.Count; i++)
                {
                    for (int j = 0; j < result2DList[i].Count; j++)
                    {
                        targetData[i, j] = result2DList[i][j];
                    }
                }

                // ===== 创建备份 =====
                var backupRange = targetRange.Resize[rows, cols];
                _taskManager.CreateBackup(backupRange);

                // ===== 写入数据 =====
                SingleAreaDatar.WriteOuterData(targetRange, targetData, targetData.GetLowerBound(0));
                _taskManager.CompleteBackup();
            }
            catch (Exception ex)
            {
                _taskManager.AddError("导出过程中发生错误: " + ex.Message);
                Log.Err("ExportModeProcess错误: " + ex.ToString());
            }
        }

        /// <summary>
        /// 退出按钮事件
        /// </summary>
        private void BtnExit_Click(object sender, EventArgs e)
        {
            // Closing is refused while the task manager says it cannot close, for example while a
            // task is running.
            if (_taskManager.CanCloseForm())
            {
                Close();
            }
        }

        /// <summary>
        /// 窗口关闭时清理资源
        /// </summary>
        private void AI_TextSplit_Form_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing by any means, including the title bar, is blocked the same way as the exit
            // button.
            if (!_taskManager.CanCloseForm())
            {
                e.Cancel = true;
                return;
            }

            // 清理DataGridView和PictureBox资源
            _dgvRenderer?.Dispose();
            // Both are disposed only after closing is confirmed, so a cancelled close keeps them
            // alive.
            _taskManager?.Dispose();
        }

        /// <summary>
        /// RTBRule文本改变事件
        /// </summary>
        private void RtbRule_TextChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// TbRng区域改变事件
        /// </summary>
        private void TbRng_RangeChanged(object sender, EventArgs e)
        {
        }

        private void OnPreviewModeChanged()
        {
            // Without a window handle UIInvoke cannot marshal to the UI thread, and a disposed
            // form has no controls to update.
            if (!IsHandleCreated || IsDisposed || Disposing) return;

            this.UIInvoke(() =>
            {
                try
                {
                    splitButton1.Text = _isPreviewMode ? "预览" : "导出";
                    // In preview mode the sample picture is shown; in export mode the grid with
                    // the results is shown.
                    _dgvRenderer.ToggleDisplay(_isPreviewMode);

                    if (_isPreviewMode)
                    {
                        HideSplitButtonMenu();
                    }
                    else
                    {
                        ShowSplitButtonMenu();
                    }
                }
                catch (Exception ex)
                {
                    Log.Err("OnPreviewModeChanged error: " + ex.ToString());
                }
            });
        }

        private void HideSplitButtonMenu()
        {
            try
            {
                // Dropping the strip lets ShowSplitButtonMenu build a new one the next time export
                // mode starts.
                splitButton1.SplitMenuStrip = null;
                splitButton1.ShowSplitButton = false;
            }
            catch (Exception ex)
            {
                Log.Err("HideSplitButtonMenu error: " + ex.ToString());
            }
        }

        private void ShowSplitButtonMenu()
        {
            try
            {
                // Returns early if a menu is already attached, so repeated switches do not stack
                // menus or handlers.
                if (splitButton1.SplitMenuStrip != null) return;
                var cms = new ContextMenuStrip();
                var item = new ToolStripMenuItem("重新预览");
                item.Click += async (s, e) =>
                {
                    if (IsHandleCreated && !IsDisposed)
                    {
                        // Same guard as the main button click, so a re-preview cannot start during
                        // a running task.
                        if (_taskManager.IsProcessing)
                        {
                            MessageBox.Show("任务正在运行中，请稍候", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                            return;
                        }
                        // StartTask may refuse to start; the callback lets the task manager update
                        // the button text on the UI thread.
                        if (!_taskManager.StartTask(TaskType.Preview, text => this.UIInvoke(() => splitButton1.Text = text))) return;
                        try
                        {
                            // Switching back first hides this menu and restores the "预览" label; a
                            // successful run switches to export mode again.
                            IsPreviewMode = true;
                            await ExecutePreviewAsync();
                        }
                        catch (Exception ex)
                        {
                            if (!this.IsDisposed && !this.Disposing)
                            {
                                _taskManager.AddError(ex.Message);
                                Log.Err(ex.ToString());
                            }
                        }
                        finally
                        {
                            if (!this.IsDisposed && !this.Disposing)
                            {
                                // CompleteTask always runs after the attempt so the task manager
                                // can start the next task; it is marshalled because the
                                // continuation may resume off the UI thread.
                                this.UIInvoke(() => _taskManager.CompleteTask());
                            }
                        }
                    }
                };
                cms.Items.Add(item);
                splitButton1.SplitMenuStrip = cms;
                splitButton1.ShowSplitButton = true;
            }
            catch (Exception ex)
            {
                Log.Err("ShowSplitButtonMenu error: " + ex.ToString());
            }
        }

        private async void splitButton1_Click(object sender, EventArgs e)
        {
            if (_taskManager.IsProcessing)
            {
                MessageBox.Show("任务正在运行中，请稍候", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            // Both preview and export are started with TaskType.Preview; StartTask returning false
            // ends the click.
            if (!_taskManager.StartTask(TaskType.Preview, text => this.UIInvoke(() => splitButton1.Text = text))) return;

            try
            {
                // Export also requires a network connection and a login here, even though it only
                // writes to Excel.
                if (!NetworkInterface.GetIsNetworkAvailable())
                {
                    _taskManager.AddError("网络未连接，此功能需联网后使用");
                    return;
                }
                string userCert = AiFuncHelper.GetUserCert();
                if (string.IsNullOrEmpty(userCert))
                {
                    _taskManager.AddError("未登录，此功能需登录后使用");
                    return;
                }

                // The mode decides the action: preview queries the models, export writes the
                // stored result.
                if (IsPreviewMode)
                {
                    await ExecutePreviewAsync();
                }
                else
                {
                    ExportModeProcess();
                }
            }
            catch (Exception ex)
            {
                _taskManager.AddError(ex.Message);
                Log.Err(ex.ToString());
            }
            finally
            {
                // Runs on every path, including the early returns above, so the next click is not
                // blocked as "running".
                _taskManager.CompleteTask();
            }
        }
      

        /// <summary>
        /// Opens a small dialog that builds an example-based rule from a sample cell and its
        /// expected result, and appends it to the rule box.
        /// </summary>
        private void button1_Click(object sender, EventArgs e)
        {
            try
            {
                // 创建弹窗
                var form = new System.Windows.Forms.Form
                {
                    Text = "参照样例",
                    Size = new Size(450, 140),
                    StartPosition = FormStartPosition.CenterParent,
                    FormBorderStyle = FormBorderStyle.FixedDialog,
                    MaximizeBox = false,
                    MinimizeBox = false
                };

                var groupBoxInput = new System.Windows.Forms.GroupBox
                {
                    Text = "",
                    Size = new Size(400, 90)
                };

                var lblSample = new Label { Text = "样例:", Location = new Point(10, 20), Size = new Size(50, 20), AutoSize = false };
                var lblResult = new Label { Text = "结果:", Location = new Point(10, 50), Size = new Size(50, 20), AutoSize = false };

                var tbSample = new Textbox_rng
                {
                    Location = new Point(70, 20),
                    Size = new Size(160, 20)
                };

                var tbResult = new Textbox_rng
                {
                    Location = new Point(70, 50),
                    Size = new Size(160, 20)
                };

                var btnOk = new Button
                {
                    Text = "确定",
                    Location = new Point(280, 35),
                    Size = new Size(100, 38)
                };

                btnOk.Click += (s, args) =>
                {
                    try
                    {
                        // 校验样例
                        var SampleRange = tbSample.GetRange().GetRangeValid();
                        var ResultRange = tbResult.GetRange().GetRangeValid();
                        // Text is what Excel displays in the cell, so formatting such as number
                        // formats is included in the sample.
                        if (SampleRange == null || string.IsNullOrWhiteSpace(SampleRange.Text.ToString()))
                        {
                            MessageBox.Show("请输入样例", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            tbSample.Focus();
                            return;
                        }
                        // 校验结果区域
                        if (ResultRange == null)
                        {
                            MessageBox.Show("请选择结果区域", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            tbResult.Focus();
                            return;
                        }

                        string SampleText = SampleRange.Text.ToString();
                        string ResultText = string.Empty;

                        // Multi-cell results are trimmed, blank cells are skipped and the rest are
                        // joined with commas; for example, cells "A", "", "B" give "A,B".
                        if (ResultRange.Cells.Count > 1)
                        {
                            var sb = new List<string>();
                            foreach (WinExcel.Range cell in ResultRange.Cells)
                            {
                                var txt = cell.Text?.ToString()?.Trim();
                                if (!string.IsNullOrWhiteSpace(txt))
                                {
                                    sb.Add(txt);
                                }
                            }
                            ResultText = string.Join(",", sb);
                        }
                        else
                        {
                            ResultText = ResultRange.Text.ToString();
                        }

                        // Checked again after reading, since the first check covers only the
                        // sample and ResultText is built afterwards.
                        if (string.IsNullOrWhiteSpace(SampleText))
                        {
                            MessageBox.Show("请输入样例", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            tbSample.Focus();
                            return;
                        }

                        if (string.IsNullOrWhiteSpace(ResultText))
                        {
                            MessageBox.Show("请输入结果", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            tbResult.Focus();
                            return;
                        }

                        // 生成规则文本
                        var newRule = $"参照样例进行拆分，样例：\"{SampleText}\"，结果：\"{ResultText}\"";

                        // 追加到rtbRule
                        var currentText = rtbRule.Text.Trim();
                        // Existing rules are kept, and the new rule goes on its own line after the
                        // trimmed existing text.
                        if (string.IsNullOrWhiteSpace(currentText))
                        {
                            rtbRule.Text = newRule;
                        }
                        else
                        {
                            rtbRule.Text = currentText + Environment.NewLine + newRule;
                        }
                       

                        // 关闭弹窗
                        form.DialogResult = DialogResult.OK;
                        form.Close();
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show("设置提示词时出错: " + ex.Message, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        Log.Err("button click error: " + ex.ToString());
                    }
                };

                // 添加控件
                groupBoxInput.Controls.Add(lblSample);
                groupBoxInput.Controls.Add(lblResult);
                groupBoxInput.Controls.Add(tbSample);
                groupBoxInput.Controls.Add(tbResult);
                groupBoxInput.Controls.Add(btnOk);

                // Centers the group box in the client area, for example (ClientWidth - 400) / 2
                // from the left.
                groupBoxInput.Left = (form.ClientSize.Width - groupBoxInput.Width) / 2;
                groupBoxInput.Top = (form.ClientSize.Height - groupBoxInput.Height) / 2;
                form.Controls.Add(groupBoxInput);
                form.ShowDialog();
            }
            catch (Exception ex)
            {
                Log.Err("button1_Click error: " + ex.ToString());
            }
        }
    }
}
