/*
 * Sends the distinct text values of a selected Excel range, with an optional shared prompt on the
 * first, to a remote batch question-answering endpoint once per selected AI model, then previews
 * and exports the answers. In preview mode PreviewModePorcessAsync gives each model a fresh
 * MultiAreaDatar, AskProcess fills it on a worker thread, and successful copies go to the
 * PreviewManager, which marks cells where models disagree so a click can pick one answer. After
 * any success the form switches to export mode and writes the merged result to a chosen range
 * after a backup. The TaskManager gates runs, cancellation and errors.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Net.Http;
using System.Net.NetworkInformation;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;
using Excel = Microsoft.Office.Interop.Excel;

using VelnoMex.AI.Toolkit;
using VelnoMex.AITool.Comm;
using VelnoMex.AITool.Comm.AIServices;
using VelnoMex.Component;
using VelnoMex.Constant;
using VelnoMex.Utils;
using Markdig;
using Newtonsoft.Json;
using WebApi.v3.Model;
using Task = System.Threading.Tasks.Task;


namespace VelnoMex.AITool.Part_AIText
{
    public partial class AI_TextAsk_Form : MyForm
    {
        /// <summary>
        /// Endpoint that every batch request in AskProcess is posted to; built once per form
        /// instance.
        /// </summary>
        private readonly string URL = VelnoMex.AI.Toolkit.V3Api.Url("/v3/AIAgent/AIAskBatch");
        /// <summary>
        /// Merged preview data: replaced by the PreviewManager's merged result after a successful
        /// preview and set to null when the preview throws.
        /// </summary>
        private MultiAreaDatar _mdr = null;
        /// <summary>
        /// Source of the model list and the saved selection; the combo box items must stay in the
        /// same order as GetAvailableModels for the index-based lookups below to hold.
        /// </summary>
        private IModelRegistry _modelRegistry;
        private PreviewManager _previewManager;
        private DgvRenderer _dgvRenderer;
        private TaskManager _taskManager;
        /// <summary>
        /// True means the split button runs a preview, false means it exports; changed through
        /// IsPreviewMode so the UI follows.
        /// </summary>
        private bool _isPreviewMode = true;
        private bool IsPreviewMode
        {
            get => _isPreviewMode;
            set
            {
                // Assigning the same value does nothing, so the Load handler's assignment of true
                // does not refresh the UI; the initial preview look comes from the designer
                // settings.
                if (_isPreviewMode == value) return;
                _isPreviewMode = value;
                OnPreviewModeChanged();
            }
        }

        public AI_TextAsk_Form()
        {
            InitializeComponent();
            // Skipped in the designer so the design surface does not create registries, task
            // managers or renderers that need the running add-in.
            if (LicenseManager.UsageMode != LicenseUsageMode.Designtime)
            {
                _taskManager = new TaskManager(this, "AI文本问答");
                _modelRegistry = new AppSettingsModelRegistry("AITextAsk");
                // Passing a delegate lets the manager read the range box's selection at the time
                // it needs it rather than the one present at construction.
                _previewManager = new PreviewManager(() => tbRng.GetRange());
                _previewManager.PreviewUpdated += OnPreviewManagerUpdated;
                _previewManager.DifferencesUpdated += OnDifferencesUpdated;
                _dgvRenderer = new DgvRenderer(dgv, pictureBox1, gbPreview, this);
                _dgvRenderer.Initialize();
                _dgvRenderer.DifferenceCellClicked += OnDgvRendererCellClicked;
                pictureBox1.Image = Samples.AI_TextAsk;
                // 启用DataGridView列宽持久化
                AiFuncHelper.EnableColumnWidthPersistence(this.dgv);
                // Runs after the registry exists because it loads items and check states from it.
                InitCheckComboAIModel();
            }
        }

        /// <summary>
        /// 处理预览数据更新事件
        /// </summary>
        private void OnPreviewManagerUpdated(MultiAreaDatar updated)
        {
            if (updated != null)
            {
                // Redraws with a predicate that marks the cells the manager currently flags as
                // differing between models.
                _dgvRenderer.RenderPreview(updated, (r, c) => _previewManager.HasDifferenceAt(r, c));
            }
        }

        /// <summary>
        /// 处理差异数据更新事件
        /// </summary>
        private void OnDifferencesUpdated(Dictionary<(int, int), Dictionary<int, string>> differences)
        {
        }

        /// <summary>
        /// 处理DGV单元格点击事件
        /// </summary>
        private void OnDgvRendererCellClicked(int row, int col)
        {
            // Nothing to choose when no differences exist or this cell's answers agree.
            if (_previewManager.DifferenceCount == 0) return;
            if (!_previewManager.HasDifferenceAt(row, col)) return;
            ShowModelSelectionDialog(row, col);
        }

        /// <summary>
        /// 初始化CheckComboBox的AI模型选择（从外部注册表加载）
        /// </summary>
        private void InitCheckComboAIModel()
        {
            // 清空现有选项
            checkComboBox1.Items.Clear();

            // 从注册表加载模型列表
            var models = _modelRegistry.GetAvailableModels().ToList();

            // 添加模型到下拉列表
            foreach (var model in models)
            {
                // Item index i corresponds to models[i]; AnyCheckedChanged depends on this
                // alignment.
                checkComboBox1.Items.Add(model.DisplayName);
            }

            // 设置已选中的模型
            var selectedIds = _modelRegistry.GetSelectedModelIds();
            // The save handler is subscribed only after these initial checks are set, so these
            // calls cannot reach it and write back to the registry.
            for (int i = 0; i < models.Count; i++)
            {
                bool isSelected = selectedIds.Contains(models[i].Id);
                checkComboBox1.SetItemsChecks(i, isSelected);
            }

            // 订阅CheckBox变化事件，自动保存选择
            checkComboBox1.AnyCheckedChanged += CheckComboBox1_AnyCheckedChanged;

            // 订阅MouseDown事件，实现点击下拉箭头弹出列表
            checkComboBox1.MouseDown += CheckComboBox1_MouseDown;
        }

        /// <summary>
        /// 鼠标按下事件处理 - 实现点击下拉箭头弹出列表
        /// </summary>
        private void CheckComboBox1_MouseDown(object sender, MouseEventArgs e)
        {
            // 左键点击无论点哪里都弹出(不搞那些复杂的计算额边框区域)
            if (e.Button == MouseButtons.Left)
            {
                try
                {
                    // Any left click opens the list; an exception here is logged instead of
                    // escaping the event handler.
                    checkComboBox1.DroppedDown = true;
                }
                catch (Exception ex)
                {
                    Log.Err("打开 CheckComboBox 下拉失败: " + ex.ToString());
                }
            }
        }

        /// <summary>
        /// CheckBox选择变更事件 - 自动保存到注册表
        /// </summary>
        private void CheckComboBox1_AnyCheckedChanged(object sender, CheckComboBoxEvenArgs e)
        {
            // Rebuilds the whole selection from every checkbox, mapping item i to models[i].Id;
            // e.g. checking items 0 and 2 of three models saves those two IDs.
            var selectedIds = new List<int>();
            var models = _modelRegistry.GetAvailableModels().ToList();

            for (int i = 0; i < checkComboBox1.Items.Count; i++)
            {
                if (checkComboBox1.GetItemsChecks(i))
                {
                    selectedIds.Add(models[i].Id);
                }
            }

            _modelRegistry.SetSelectedModelIds(selectedIds);
            // Refreshes the caption from the registry after saving, so it shows what was stored.
            UpdateCheckComboBoxText();
        }

        /// <summary>
        /// 更新CheckComboBox的显示文本
        /// </summary>
        private void UpdateCheckComboBoxText()
        {
            // 获取已选中的模型名称
            var models = _modelRegistry.GetAvailableModels();
            // Uses the registry's IsUserSelected flag rather than checkbox states; names are
            // joined with commas, e.g. two selected give "A,B" and none gives an empty caption.
            var selectedModels = models.Where(m => m.IsUserSelected);

            StringBuilder sb = new StringBuilder();
            foreach (var model in selectedModels)
            {
                if (sb.Length > 0) sb.Append(",");
                sb.Append(model.DisplayName);
            }
            checkComboBox1.Text = sb.ToString();
        }

        /// <summary>
        /// 获取选中的AI模型（从注册表）
        /// </summary>
        private List<int> GetSelectedAIModels()
        {
            // Read from the registry each time, so it reflects the last saved checkbox change.
            return _modelRegistry.GetSelectedModelIds().ToList();
        }

        /// <summary>
        /// 根据模型ID获取模型枚举值（从注册表）
        /// </summary>
        private WebAIModelEnum GetAIModel(int model)
        {
            return _modelRegistry.GetModelBackendEnum(model);
        }

        /// <summary>
        /// 根据模型ID获取模型名称（从注册表）
        /// </summary>
        private string GetAIModelName(int modelId)
        {
            return _modelRegistry.GetModelDisplayName(modelId);
        }

        /// <summary>
        /// 显示问答结果选择对话框（在各模型的回答中选择一个）
        /// </summary>
        private void ShowModelSelectionDialog(int row, int col)
        {
            // Options map model ID to that model's answer for this cell; null means there is
            // nothing to choose.
            var options = _previewManager.GetOptionsAt(row, col);
            if (options == null) return;

            // 创建选择对话框
            Form dialog = new Form
            {
                Text = $"选择问答结果 (第{row}行，第{col}列)",
                Size = new Size(500, 300),
                StartPosition = FormStartPosition.CenterParent,
                FormBorderStyle = FormBorderStyle.FixedDialog,
                MaximizeBox = false,
                MinimizeBox = false
            };

            // 创建结果列表
            ListView listView = new ListView
            {
                Location = new Point(20, 20),
                Size = new Size(440, 180),
                View = View.Details,
                FullRowSelect = true,
                GridLines = true
            };
            listView.Columns.Add("AI模型", 120);
            listView.Columns.Add("问答结果", 300);

            // 每个模型一行：AI名称 + 回答
            foreach (var opt in options)
            {
                // The tag keeps the whole ID/answer pair so the chosen row can be applied without
                // a second lookup.
                var item = new ListViewItem(GetAIModelName(opt.Key));
                item.SubItems.Add(opt.Value);
                item.Tag = opt;
                listView.Items.Add(item);
            }

            // 默认选中当前值对应的回答
            string currentValue = _previewManager.GetCurrentValueAt(row, col);
            // Preselects the first row whose answer equals the cell's current value; if several
            // models gave that same answer, only the first is highlighted.
            foreach (ListViewItem item in listView.Items)
            {
                if (((KeyValuePair<int, string>)item.Tag).Value == currentValue)
                {
                    item.Selected = true;
                    break;
                }
            }

            Button btnOK = new Button
            {
                Text = "确定",
                Location = new Point(270, 220),
                Size = new Size(80, 30),
                DialogResult = DialogResult.OK
            };

            Button btnCancel = new Button
            {
                Text = "取消",
                Location = new Point(370, 220),
                Size = new Size(80, 30),
                DialogResult = DialogResult.Cancel
            };

            dialog.Controls.Add(listView);
            dialog.Controls.Add(btnOK);
            dialog.Controls.Add(btnCancel);

            // Applies only when OK was pressed and a row is selected; Cancel, or OK with no
            // selection, leaves the preview unchanged.
            if (dialog.ShowDialog() == DialogResult.OK && listView.SelectedItems.Count > 0)
            {
                // 应用用户选择的回答
                var selected = (KeyValuePair<int, string>)listView.SelectedItems[0].Tag;
                _previewManager.ApplyUserSelection(row, col, selected.Value);
            }
        }

        private void AI_TextAsk_Form_Load(object sender, EventArgs e)
        {
            // Shows the saved model selection in the caption before the user opens the list.
            UpdateCheckComboBoxText();
            // Seeds the range box with Excel's current selection; a selection that is not a Range
            // casts to null.
            tbRng.Init(GLB.xlApp.Selection as Excel.Range);
            IsPreviewMode = true;
        }

        private void TbRng_RangeChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// 处理"仅输出答案"复选框状态改变事件，切换显示图片
        /// </summary>
        private void CkOnlyAns_CheckedChanged(object sender, EventArgs e)
        {
            var checkBox = sender as CheckBox;
            if (checkBox != null)
            {
                if (checkBox.Checked)
                {
                    // Only swaps the sample picture shown before a preview; the flag itself is
                    // read when a preview starts.
                    pictureBox1.Image = Samples.AI_TextAsk_OnlyAns;
                }
                else
                {
                    pictureBox1.Image = Samples.AI_TextAsk;
                }
            }
        }

        /// <summary>
        /// 处理预览模式 - 调用多个模型并跟踪每个模型的结果
        /// </summary>
        private async Task PreviewModePorcessAsync(string userCert)
        {
            try
            {
                // Normalizes the chosen range through RangeHelper; a null result stops the run
                // with an error before any control is locked.
                var tar = RangeHelper.GetRangeValid(tbRng.GetRange());
                bool isOnlyAns = ckOnlyAns.Checked;

                if (tar == null)
                {
                    _taskManager.AddError("请选择有效区域");
                    return;
                }

                string tipText = tbRng2.Text;
                // Normalized to empty, which means AskProcess adds no prefix.
                if (tipText == null)
                {
                    tipText = "";
                }

                List<int> selectedModels = GetSelectedAIModels();
                if (selectedModels.Count == 0)
                {
                    _taskManager.AddError("请至少选择一个AI模型");
                    return;
                }

                // 检查区域内容是否符合要求
                if (CheckXl.CheckIsMatch(tar, CheckCond.字符串带换行字符))
                {
                    // Cells holding strings with line breaks are rejected by this check, ending
                    // the run before any request is sent.
                    _taskManager.AddError(CheckXl.CheckMsg);
                    return;
                }

                // 启用Excel加速
                _taskManager.EnableExcelAcceleration();

                // 初始化基础数据
                _mdr = new MultiAreaDatar();
                // This read is replaced later by the merged preview; each model below reads its
                // own copy.
                _mdr.Read(tar, false, true);

                // 初始化PreviewManager
                _previewManager.ClearAll();

                // 更新UI显示执行状态
                this.UIInvoke(() =>
                {
                    // Locks range, options and the button while models run; both the normal path
                    // and the catch below re-enable them.
                    splitButton1.Enabled = false;
                    splitButton1.Text = "执行中";
                    tbRng.Enabled = false;
                    gbOptions.Enabled = false;
                });

                // 隐藏DataGridView，只显示原图
                _dgvRenderer.ToggleDisplay(false);

                // 重置进度
                _taskManager.SetProgress(0);

                // 记录每个模型的执行结果
                var modelResults = new Dictionary<int, bool>();

                // 循环处理每个选中的AI模型
                for (int i = 0; i < selectedModels.Count; i++)
                {
                    // Cancellation is checked before each model; stopping here keeps the results
                    // of models that already finished.
                    if (!_taskManager.IsProcessing)
                    {
                        Log.Info("任务被撤销操作中断");
                        break;
                    }

                    // 更新进度
                    _taskManager.SetProgress(i + 1);

                    int modelId = selectedModels[i];

                    // A fresh read per model so each model writes answers into its own grid;
                    // sharing one would let a later model overwrite an earlier one's answers.
                    MultiAreaDatar currentMdr = new MultiAreaDatar();
                    currentMdr.Read(tar, false, true);

                    // Groups cell positions by value so each distinct text is asked once and its
                    // answer copied to every cell holding it.
                    var valLocDic = AiFuncHelper.BuildValueLocationMap(currentMdr);

                    // 更新按钮文本显示当前执行的模型
                    this.UIInvoke(() =>
                    {
                        splitButton1.Text = $"执行中 ({i + 1}/{selectedModels.Count})";
                    });

                    // 处理单个模型
                    bool rlt = await Task.Run(() => AskProcess(
                        userCert,
                        isOnlyAns,
                        modelId,
                        currentMdr,
                        tipText,
                        valLocDic
                    ));
                    // Records success per model; a model that returned false is left out of the
                    // preview but counted in the summary below.
                    modelResults[modelId] = rlt;

                    // 只将成功返回结果的模型结果添加到PreviewManager
                    if (rlt)
                    {
                        _previewManager.AddModelResult(modelId, currentMdr);
                    }
                }

                // 恢复按钮状态
                this.UIInvoke(() =>
                {
                    splitButton1.Enabled = true;
                    tbRng.Enabled = true;
                    gbOptions.Enabled = true;
                });

                // 统计成功和失败的模型
                int successCount = modelResults.Values.Count(r => r);
                int failedCount = modelResults.Count - successCount;
                bool hasAnySuccess = successCount > 0;

                // 显示错误汇总信息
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
                    _taskManager.AddWarning($"问答完成：{modelResults.Count}个模型中{successCount}个成功，{failedCount}个失败（{failedModels}）");
                }

                // With one model there is nothing to compare, so the merge is drawn without marks;
                // with more, differences are computed first so the predicate can highlight them.
                if (hasAnySuccess && _previewManager.ModelCount > 0)
                {
                    // 计算差异
                    if (_previewManager.ModelCount == 1)
                    {
                        _mdr = _previewManager.GetMergedPreview();
                        _dgvRenderer.RenderPreview(_mdr, (r, c) => false);
                    }
                    else
                    {
                        _previewManager.ComputeDifferences();
                        _mdr = _previewManager.GetMergedPreview();
                        _dgvRenderer.RenderPreview(_mdr, (r, c) => _previewManager.HasDifferenceAt(r, c));
                    }

                    // Switches the button to export; the setter updates caption, display and split
                    // menu.
                    IsPreviewMode = false; // 进入导出模式
                }
                else
                {
                    // 只有当所有模型都失败时才显示弹窗
                    if (failedCount == modelResults.Count)
                    {
                        // When the loop stops before any model runs, both counts are zero, so this
                        // message still appears and reports 0 models.
                        _taskManager.AddError($"所有{failedCount}个模型均问答失败，请检查网络连接或重试");
                    }
                    // The mode is usually already true here, so the setter does nothing and the
                    // caption is reset explicitly.
                    IsPreviewMode = true;
                    this.UIInvoke(() => splitButton1.Text = "预览");
                }
            }
            catch (Exception ex)
            {
                // Skips UI work if the form was closed while awaiting, since touching disposed
                // controls would throw.
                if (!IsDisposed && !Disposing)
                {
                    _taskManager.AddError(ex.Message);
                    Log.Err(ex.ToString());
                    this.UIInvoke(() =>
                    {
                        splitButton1.Enabled = true;
                        tbRng.Enabled = true;
                        gbOptions.Enabled = true;
                        splitButton1.Text = "预览";
                    });
                }
                // Clears the merged data after a failure.
                _mdr = null;
            }
        }

        /// <summary>
        /// AI问答批量处理
        /// </summary>
        private bool AskProcess(string userCert, bool isOnlyAns, int modelId, MultiAreaDatar mdr, string tipText, Dictionary<string, List<(int, int)>> valLocDic)
        {
            // Runs on a thread-pool thread via Task.Run; returns true only when every group's
            // response succeeded and was written into mdr.
            try
            {
                // 检查任务是否被撤销
                if (!_taskManager.IsProcessing)
                {
                    return false;
                }

                AIAskBatchRequest request = new AIAskBatchRequest();
                // 180-second timeout per request; one helper serves all groups of this model.
                var httpClient = new HttpClientHelper(TimeSpan.FromSeconds(180));
                Dictionary<string, string> header = new Dictionary<string, string>();
                List<string> dataList = null;
                List<List<string>> splitDataList = null; // 分割后的数据组
                string jsonStr = null;
                const int MAX_STRING_LENGTH = 2000; // 最大字符串长度限制

                header.Add("UserCert", userCert);

                // 提取ValLocations的键作为dataList（只需要每个不同的值）
                dataList = valLocDic.Keys.ToList();

                // A range with no values yields no keys and counts as a failed model.
                if (dataList.Count == 0)
                {
                    return false;
                }

                // 保存原始的tipText值，用于后续识别
                string originalTipText = dataList[0];

                // 在第一条数据前面加上提示词
                if (!string.IsNullOrEmpty(tipText))
                {
                    // Only the first distinct value carries the prompt, so it is sent once per
                    // model; dataList is a copy of the keys, so the dictionary still holds the
                    // unprefixed value saved above.
                    dataList[0] = tipText + "\n\n" + dataList[0];
                }

                // 设置请求参数
                request.DataList = dataList;
                request.IsOnlyAns = isOnlyAns;
                request.modelId = GetAIModel(modelId);

                // 序列化为字符串
                jsonStr = JsonConvert.SerializeObject(request);

                // 检查：计算字符串长度，超过2000则分批处理
                if (jsonStr.Length > MAX_STRING_LENGTH)
                {
                    // 计算需要分割的数量（除不尽则取整加1）
                    int splitCount = (int)Math.Ceiling((double)jsonStr.Length / MAX_STRING_LENGTH);
                    // Length is measured on the whole serialized request, prompt included.
                    // Example: 4500 characters gives Math.Ceiling(4500 / 2000.0) = 3, so
                    // SplitListIntoParts is asked for 3 groups.
                    splitDataList = AiFuncHelper.SplitListIntoParts(dataList, splitCount);
                }
                else
                {
                    // 不需要分割，直接使用原始列表
                    splitDataList = new List<List<string>>();
                    // Fits in one request: a single group holding every value.
                    splitDataList.Add(dataList);
                }

                // 在首次处理时在dgv中显示"正在处理中"提示
                // 检查是否为第一个模型
                var selectedModels = GetSelectedAIModels();
                // Shows the in-progress tip only for the first selected model, so later models do
                // not redraw it; the selection is read from the registry again here.
                if (modelId == selectedModels.First())
                {
                    AiFuncHelper.ShowTipInDataGridView(dgv, "正在处理中");
                }

                // 处理分割后的每个组
                foreach (var splitData in splitDataList)
                {
                    // 检查任务是否被撤销
                    if (!_taskManager.IsProcessing)
                    {
                        // Cancellation is also checked between groups, so a long model run stops
                        // before its next request.
                        return false;
                    }

                    // 检查数据数量，防止空数据
                    if (splitData.Count == 0)
                    {
                        // Empty groups are skipped without sending a request.
                        continue;
                    }

                    // 创建当前处理的请求对象
                    var currentRequest = new AIAskBatchRequest();
                    // Each group is its own request with the same flag and model, sent in order.
                    currentRequest.DataList = splitData;
                    currentRequest.IsOnlyAns = isOnlyAns;
                    currentRequest.modelId = GetAIModel(modelId);

                    // 序列化为JSON字符串用于发送请求
                    jsonStr = JsonConvert.SerializeObject(currentRequest);

                    // POST请求
                    string rlt = httpClient.PostAsync(URL, jsonStr, header).Result;
                    // The POST above waits with .Result, which holds this worker thread rather
                    // than the UI thread because AskProcess is started through Task.Run.
                    ApiResponse<AIAskBatchResponse> response = JsonConvert.DeserializeObject<ApiResponse<AIAskBatchResponse>>(rlt);

                    // Any failing group ends this model with false; groups already written into
                    // mdr stay written, but the caller does not add mdr for failed models.
                    if (response.StatusCode != ApiCodes.Succeed)
                    {
                        _taskManager.AddError($"模型 {GetAIModelName(modelId)} 问答失败: {response.Message}");
                        return false;
                    }

                    // 将结果返回到原来的位置
                    List<string> rltList = response.Data.DataList;
                    // Answers are matched to questions by position: rltList[i] answers
                    // splitData[i]. A shorter list throws when indexed, and the catch turns that
                    // into false.
                    for (int i = 0; i < splitData.Count; i++)
                    {
                        string originalAns = splitData[i];
                        string resultValue = rltList[i];
                        string askValue = originalAns; // 默认使用原始值

                        // 如果是第一条 且 以提示词开头，则使用原始值（避免提示词干扰）
                        if (i == 0 && !string.IsNullOrEmpty(tipText) && originalAns.StartsWith(tipText))
                        {
                            // The prefixed first entry is not a dictionary key, so its answer is
                            // filed under the saved unprefixed value.
                            askValue = originalTipText; // 使用保存的原始值
                        }

                        // Every cell sharing this value gets the same answer.
                        if (valLocDic.ContainsKey(askValue))
                        {
                            foreach (var loc in valLocDic[askValue])
                            {
                                int row = loc.Item1;
                                int col = loc.Item2;
                                // 直接赋值AI返回的结果
                                ((object[,])mdr.rectData)[row, col] = resultValue;
                            }
                        }
                    }
                }

                return true;
            }
            catch (Exception ex)
            {
                // FORM关闭后MessageBox.Show会报错
                if (!base.IsDisposed && !base.Disposing)
                {
                    _taskManager.AddError($"模型 {GetAIModelName(modelId)} 问答出错: {ex.Message}");
                    Log.Err(ex.ToString());
                    // Clears the grid's columns on the UI thread after an error.
                    dgv.UIInvoke(() => { dgv.Columns.Clear(); });
                }
                // Errors never escape; the caller sees only false.
                return false;
            }
        }

        /// <summary>
        /// 执行预览逻辑
        /// </summary>
        private async Task ExecutePreviewAsync()
        {
            // 检查网络连接状态
            if (!NetworkInterface.GetIsNetworkAvailable())
            {
                // These checks repeat the button handler's because the re-preview menu item calls
                // this method directly without them.
                _taskManager.AddError("网络未连接，此功能需联网后使用");
                return;
            }
            // 检查登录认证
            string userCert = AiFuncHelper.GetUserCert();
            if (string.IsNullOrEmpty(userCert))
            {
                _taskManager.AddError("未登录，此功能需联网后使用");
                return;
            }
            // 执行预览模式
            await PreviewModePorcessAsync(userCert);
        }

        /// <summary>
        /// Export path: takes the PreviewManager's final result, asks for a destination, backs it
        /// up and writes.
        /// </summary>
        private void ExportModeProcess()
        {
            try
            {
                _taskManager.EnableExcelAcceleration();

                var finalResult = _previewManager.GetFinalExportResult();
                if (finalResult == null)
                {
                    // Null means no usable preview exists; the user must preview again.
                    _taskManager.AddError("无法获取问答结果，请重新执行预览");
                    return;
                }

                var tarSel = _taskManager.GetUserSelectedRange("请选择存放区域", "在Excel中选取");
                if (tarSel == null)
                {
                    // Cancelling the range prompt ends quietly with no error.
                    return;
                }

                // A further CheckXl condition on the destination can stop the export with its
                // message.
                if (CheckXl.CheckIsMatch(tarSel, CheckCond.二维码))
                {
                    _taskManager.AddError(CheckXl.CheckMsg);
                    return;
                }

                // 自动备份修改区域
                var modRange = finalResult.GetWriteRange(tarSel);
                // The backup covers the cells the write will change and is taken before writing so
                // they can be restored.
                if (modRange != null)
                {
                    _taskManager.CreateBackup(modRange);
                }

                bool result = finalResult.Write(tarSel, false);

                // On a failed write the backup is left uncompleted.
                if (!result)
                {
                    _taskManager.AddError("写入数据到Excel失败");
                    return;
                }

                // 完成备份
                _taskManager.CompleteBackup();
            }
            catch (Exception ex)
            {
                _taskManager.AddError("导出过程中发生错误: " + ex.Message);
                Log.Err("ExportModeProcess错误: " + ex.ToString());
            }
        }

        private void BtnExit_Click(object sender, EventArgs e)
        {
            // Close raises FormClosing, which repeats this check, so both the button and the
            // window's close box are guarded.
            if (!_taskManager.CanCloseForm()) return;
            Close();
        }

        private void AI_TextAsk_Form_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (!_taskManager.CanCloseForm())
            {
                e.Cancel = true;
                return;
            }

            // Disposed only once closing is allowed; the null checks cover a form whose
            // constructor skipped creating them.
            _dgvRenderer?.Dispose();
            _taskManager?.Dispose();
        }

        private async void SplitButton1_Click(object sender, EventArgs e)
        {
            if (_taskManager.IsProcessing)
            {
                MessageBox.Show("任务正在运行中，请稍候", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }

            // StartTask may refuse; its callback lets the task manager set the button caption on
            // the UI thread. Every run that starts here ends with CompleteTask in the finally
            // block.
            if (!_taskManager.StartTask(TaskType.Preview, text => this.UIInvoke(() => splitButton1.Text = text))) return;

            try
            {
                // Checked for both modes, so exporting also requires a network and a login.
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

                if (IsPreviewMode)
                {
                    await this.ExecutePreviewAsync();
                }
                else
                {
                    this.ExportModeProcess();
                }
            }
            catch (Exception ex)
            {
                _taskManager.AddError(ex.Message);
                Log.Err(ex.ToString());
            }
            finally
            {
                _taskManager.CompleteTask(true);
            }
        }

        private void OnPreviewModeChanged()
        {
            // Before the handle exists, as during construction, or after disposal, no UI update is
            // attempted.
            if (!IsHandleCreated || IsDisposed || Disposing) return;

            this.UIInvoke(() =>
            {
                try
                {
                    splitButton1.Text = _isPreviewMode ? "预览" : "导出";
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
                // Removing the menu lets ShowSplitButtonMenu build a new one the next time export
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
                // Builds the menu once per export period; the guard keeps repeated calls from
                // stacking menus.
                if (splitButton1.SplitMenuStrip != null) return;

                var menu = new ContextMenuStrip();
                var repreviewItem = new ToolStripMenuItem("重新预览");
                // Runs a fresh preview from export mode with the same running check and StartTask
                // gate as the main button.
                repreviewItem.Click += async (s, e) =>
                {
                    if (this.IsHandleCreated && !this.IsDisposed)
                    {
                        if (_taskManager.IsProcessing)
                        {
                            MessageBox.Show("任务正在运行中，请稍候", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                            return;
                        }

                        if (!_taskManager.StartTask(TaskType.Preview, text => this.UIInvoke(() => splitButton1.Text = text))) return;

                        try
                        {
                            // Returns to preview mode first, which hides this menu and shows the
                            // sample image before new requests go out.
                            IsPreviewMode = true;
                            await this.ExecutePreviewAsync();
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
                                // CompleteTask is marshalled to the UI thread here and skipped
                                // when the form has been disposed.
                                this.UIInvoke(() => _taskManager.CompleteTask(true));
                            }
                        }
                    }
                };
                menu.Items.Add(repreviewItem);

                splitButton1.SplitMenuStrip = menu;
                splitButton1.ShowSplitButton = true;
            }
            catch (Exception ex)
            {
                Log.Err("ShowSplitButtonMenu error: " + ex.ToString());
            }
        }

        private void button1_Click(object sender, EventArgs e)
        {
            // Asks for a cell, defaulting to the active cell's address, and copies its displayed
            // text into the shared-prompt box; cancelling leaves the box unchanged.
            var rng = RangeHelper.InputBoxRange(this, "选择单元格", "采集文本", GLB.xlApp.ActiveCell.get_Address());
            if (rng == null) return;
            tbRng2.Text = rng.Text.ToString();
        }
    }
}
